' Builds SQL command text for the data layer from a query-type keyword and up to five string
' arguments, and returns it for the caller to run. The Revised flag picks one of two parallel
' branch sets; the revised set reads mostly from tables with a Revised suffix and can filter by
' RvQuarter. Argument values are spliced straight into the text. Only the login-related values go
' through EscapeSqlLiteral, which doubles apostrophes. Every branch except DelSalary only builds a
' string; DelSalary also reads through getTable, and in non-revised mode it runs deletes through
' executeTransaction before it returns.
Imports DataAccessLayer.ModCommon
Partial Public Class ClsDLDataManager

    ''' <summary>
    ''' Returns one SQL string chosen by QueryType. The meaning of Val1 to val5 changes from branch
    ''' to branch, so each branch documents its own slots. Names are matched case-insensitively
    ''' after trimming both sides. A QueryType that matches no branch leaves QueryStr empty, so the
    ''' caller gets an empty string back. RvQuarter is read only by revised branches that go through
    ''' CInt, and there it must be numeric or CInt throws.
    ''' </summary>
    Public Shared Function ReturnQueryStr(ByVal QueryType As String, Optional ByVal Val1 As String = "", Optional ByVal Val2 As String = "", Optional ByVal Val3 As String = "", Optional ByVal Val4 As String = "", Optional ByVal val5 As String = "", Optional ByVal Revised As Boolean = False, Optional ByVal RvQuarter As String = "") As String

        ' Starts empty so that an unmatched QueryType returns "" rather than Nothing.
        Dim QueryStr As String = ""

        ' Defaulting Val4 here means every branch that parses Val4 with Convert.ToInt16 or CInt
        ' sees a year value whenever the caller omitted it. A caller who needs an empty Val4
        ' inside a branch cannot get one.
        If Val4 = "" Then
            Val4 = Convert.ToString(gCurrentFinyear)
        End If



        ' The two halves answer mostly the same keywords. A change to one branch usually has to be
        ' repeated in the matching branch of the other half.
        If Not Revised Then

            ' Both sides are upper-cased and trimmed, so " panmaster " matches. Trimming the
            ' literal has no effect but keeps the branches uniform.
            If UCase(QueryType.Trim) = UCase("PANMaster".Trim) Then
                QueryStr = "select ID,Panno,EmployeeName from PANMaster where org = '" & Val1 & "'"
            ElseIf UCase(QueryType.Trim) = UCase("ChallanDump".Trim) Then
                ' Joins each challan row to its organisation's financial-year record on both org
                ' and FyID. It keeps only the three financial-year labels listed in the IN clause.
                QueryStr = "select ChallanDump.SerialNo,ChallanDump.FormNo,ChallanDump.SectionCode,ChallanDump.TDS,ChallanDump.Surcharge,ChallanDump.EducationCess,ChallanDump.Interest,ChallanDump.Others,ChallanDump.TotalTax,ChallanDump.ChequeNo,ChallanDump.BSRCode,ChallanDump.DateDeposit,ChallanDump.ChallanNo,ChallanDump.TdsDeposited,ChallanDump.Quarter,ChallanDump.org,ChallanDump.FyID,ChallanDump.BankName,ChallanDump.ChequeDate,OrgFinancialYear.FinancialYear from ChallanDump inner join OrgFinancialYear on OrgFinancialYear.OrgID = ChallanDump.org and OrgFinancialYear.FYID = ChallanDump.FyID where ChallanDump.org = '" & Val1 & "' and OrgFinancialYear.FinancialYear in ('2007-08','2008-09','2009-10')"
            ElseIf UCase(QueryType.Trim) = UCase("2627_Annexure".Trim) Then
                ' Split replaces the array declared just above, so the real length comes from
                ' Val2. Fewer than five fields makes the str(n) reads below throw
                ' IndexOutOfRangeException.
                Dim str(5) As String
                str = Val2.Split(";")
                ' Val2 is read as serial;form;section;quarter;FyID. For example, "12;F1;194C;2;5"
                ' gives ChallanSerialNo = 12, FormNo 'F1', SectionCode '194C', Quarter = 2 and
                ' FyID '5'. Serial and quarter go in unquoted, so they must be numeric text.
                ' Sections other than 92A and 92B filter on the annexure's own SectionCode.
                If str(2) <> "92A" And str(2) <> "92B" Then
                    QueryStr = "SELECT AA.FormNo, AA.SectionCode, AA.DeducteeCode, AA.PANNo, AA.DeducteeName, AA.Address1, AA.Address2, AA.Address3, AA.Address4, AA.Address5, state.state_code as [State], AA.PinCode, AA.PurchaseValue, AA.AmountPayment, AA.DateAmountPaid, AA.Rate, AA.TaxDeducted, AA.DateTaxDeducted, AA.DateTaxPaid, AA.BankBranch, AA.ChallanNo, AA.DateFurnishing, AA.Reason, AA.Quarter, AA.EntryFlag, AA.org, AA.FyID, AA.Tax, AA.Surcharge, AA.EduCess, AA.TobePrinted, AA.ChallanSerialNo, AA.Interest, AA.Others, AA.TotalTaxDeposited, AA.EmpRefNo, AA.CorrectionMode, AA.Corrected, AA.PreviousID FROM (2627_Annexure AS AA INNER JOIN OrgFinancialYear AS OO ON AA.FyID = OO.FYID) INNER JOIN state ON AA.State = state.state_name where AA.org = '" & Val1 & "' and AA.ChallanSerialNo = " & str(0) & " and AA.FormNo = '" & str(1) & "' and AA.SectionCode = '" & str(2) & "' and AA.Quarter = " & str(3) & " and AA.FyID = '" & str(4) & "' and OO.FinancialYear in ('2007-08','2008-09','2009-10')"

                Else
                    ' For 92A or 92B, the section is matched on ChallanDump through a five-column
                    ' join, and the requested section is returned as a literal SectionCode column.
                    ' DISTINCT over RowID keeps a single copy of an annexure row even when several
                    ' challan rows match the join.
                    QueryStr = "SELECT distinct AA.RowID,AA.FormNo, '" & str(2) & "' as SectionCode, AA.DeducteeCode, AA.PANNo, AA.DeducteeName, AA.Address1, AA.Address2, AA.Address3, AA.Address4, AA.Address5, state.state_code AS State, AA.PinCode, AA.PurchaseValue, AA.AmountPayment, AA.DateAmountPaid, AA.Rate, AA.TaxDeducted, AA.DateTaxDeducted, AA.DateTaxPaid, AA.BankBranch, AA.ChallanNo, AA.DateFurnishing, AA.Reason, AA.Quarter, AA.EntryFlag, AA.org, AA.FyID, AA.Tax, AA.Surcharge, AA.EduCess, AA.TobePrinted, AA.ChallanSerialNo, AA.Interest, AA.Others, AA.TotalTaxDeposited, AA.EmpRefNo, AA.CorrectionMode, AA.Corrected, AA.PreviousID FROM ((2627_Annexure AS AA INNER JOIN OrgFinancialYear AS OO ON AA.FyID = OO.FYID) INNER JOIN state ON AA.State = state.state_name) INNER JOIN ChallanDump ON (AA.Quarter = ChallanDump.Quarter) AND (AA.org = ChallanDump.org) AND (AA.FyID = ChallanDump.FyID) AND (AA.ChallanSerialNo = ChallanDump.SerialNo) AND (AA.FormNo = ChallanDump.FormNo) WHERE AA.org = '" & Val1 & "' and AA.ChallanSerialNo = " & str(0) & " and AA.FormNo = '" & str(1) & "' and ChallanDump.SectionCode = '" & str(2) & "' and AA.Quarter = " & str(3) & " and AA.FyID = '" & str(4) & "' and OO.FinancialYear in ('2007-08','2008-09','2009-10')"
                End If
            ElseIf UCase(QueryType.Trim) = UCase("PAN_Deductee".Trim) Then
                ' Uses positional ? markers rather than spliced values. The caller must bind the
                ' PAN first and the org id second. Rows whose PAN equals one of the three fixed
                ' marker strings are excluded.
                QueryStr = "select PAN from DeducteeMaster where PAN <> 'PANNOTAVBL' and PAN <> 'PANAPPLIED' and PAN <> 'PANINVALID' and PAN = ? and orgid = ?"

            ElseIf UCase(QueryType.Trim) = UCase("DeducteeType".Trim) Then
                ' Val3 acts only as a switch here; its value never reaches the SQL text. When it
                ' is non-empty, deductees are also limited to those active in year Val4.
                If Val3 <> "" Then

                    ' The UNION ALL first yields one row of empty strings, because TOP 1 is taken
                    ' from DeducteeMaster; that row exists only if the table has at least one row.
                    ' Then come the matching deductees. The second half uses a.*, so its columns
                    ' must line up by position and count with the blank row. Adding or reordering
                    ' DeducteeMaster columns changes that alignment. Val1 is a comma list of type
                    ' codes such as "0,2", and the GetDeActiveUserQuery text is appended after the
                    ' year filter.
                    QueryStr = "SELECT top 1 '' as OrgID, CAST(Deducteeid AS VARCHAR(40)) Deducteeid,'' as DeducteeCode,'' as LastName,'' as FirstName,'' as MiddleName,'' as FlatNo,'' as Premises,'' as Road,'' as Area,'' as city,'' as State,'' as PinCode,'' as PAN,'' as DateofJoining,'' as RetirementDate,'' as DateofBirth,'' as Gender,'' as FatherName,'' as EmailId,'' as Designation,'' as Occupation,'' as RecptType,'' as CreatedBy,'' as CreatedOn,'' as LastUpdatedBy,'' as LastUpdatedOn,'' as RecState,'' as DeducteeType,'' as PanRefNumber,'' as AutoNumber , '' as RecordFlag,'' as PanUpdateFlag,'' as DNameFlag ,'' as PanValidFlag,'' as PanCountUpdate,'' as FlagPanVerify , '' as TraceDBName, '' as DedAddress, '' as DedContact, '' as DedTIN ,'' as PermanentEstablishment,'' as IsDeducteeResident,'' as speciNonSpeci, '' AS EMPCODE, '' AS DedISDCode, '' AS D_EmpRefNumPPO  FROM DeducteeMaster union all select a.* from DeducteeMaster a inner join Deducteeactive b on a.orgid=b.orgid and a.deducteeid=b.DeduteeId where a.DeducteeType in (" & Val1 & ") and a.Orgid='" & Val2 & "' and b.activeyear=" & Val4 & GetDeActiveUserQuery(Val2, Convert.ToInt16(Val4))

                Else
                    ' Same blank-first-row shape, but every column is named explicitly, and a
                    ' computed [Deductee Name] joins FirstName and LastName. ISNULL stops a
                    ' missing part from nulling the whole name. DeducteeCode is cast to
                    ' varchar(10) so it matches the blank row's string column.
                    QueryStr = "SELECT top 1 '' as OrgID,'' as DeducteeID,'' as DeducteeCode,'' as LastName,'' as FirstName,'' as MiddleName,'' as FlatNo,'' as Premises,'' as Road,'' as Area,'' as city,'' as State,'' as PinCode,'' as PAN,'' as DateofJoining,'' as RetirementDate,'' as DateofBirth,'' as Gender,'' as FatherName,'' as EmailId,'' as Designation,'' as Occupation,'' as RecptType,'' as CreatedBy,'' as CreatedOn,'' as LastUpdatedBy,'' as LastUpdatedOn,'' as RecState,'' as DeducteeType,'' as PanRefNumber,'' as AutoNumber , '' as RecordFlag,'' as PanUpdateFlag,'' as DNameFlag ,'' as PanValidFlag,'' as PanCountUpdate,'' as FlagPanVerify , '' as TraceDBName, '' as DedAddress, '' as DedContact, '' as DedTIN, '' as PermanentEstablishment ,'' as IsDeducteeResident,''AS[Deductee Name], '' AS EMPCODE, '' AS DedISDCode, '' AS D_EmpRefNumPPO FROM DeducteeMaster union all select OrgID, DeducteeID, cast(DeducteeCode as varchar(10)) as DeducteeCode, LastName, FirstName, MiddleName, FlatNo, Premises, Road, Area, city, [State], PinCode, PAN, DateofJoining, RetirementDate, DateofBirth, Gender, FatherName, EmailId, Designation, Occupation, RecptType, CreatedBy, CreatedOn, LastUpdatedBy, LastUpdatedOn, RecState, DeducteeType, PanRefNumber, AutoNumber, RecordFlag, Panupdateflag, DNameFlag, PanValidFlag, PanCountUpdate, FlagPanVerify, TraceDBName, DedAddress, DedContact, DedTIN, PermanentEstablishment, IsDeducteeResident, ISNULL(FirstName,'')+ISNULL(LastName,'') AS [Deductee Name], EMPCODE, DedISDCode, D_EmpRefNumPPO from DeducteeMaster where DeducteeType in (" & Val1 & ") and Orgid='" & Val2 & "'" & GetDeActiveUserQuery(Val2, Convert.ToInt16(Val4))
                End If

            ElseIf UCase(QueryType.Trim) = UCase("PAN".Trim) Then
                ' Finds another deductee of the same organisation with this PAN by excluding the
                ' deductee id in Val3. Val4 must parse as a 16-bit integer, or Convert.ToInt16
                ' throws before any text is returned.
                QueryStr = "select PAN from deducteemaster where PAN = '" & Val1 & "' and orgId='" & Val2 & "' and deducteeid <> '" & Val3 & "'" & GetDeActiveUserQuery(Val1, Convert.ToInt16(Val4))

            ElseIf UCase(QueryType.Trim) = UCase("getStateOrder".Trim) Then
                ' CInt requires numeric Val1, which is why the value is emitted unquoted.
                QueryStr = "select syscode from getStateOrder where order1=" & CInt(Val1) & ""

            ElseIf UCase(QueryType.Trim) = UCase("SelectAllDataDeductee".Trim) Then
                ' Fetches one deductee's editable fields by id, with the GetDeActiveUserQuery
                ' fragment appended to the WHERE clause.
                QueryStr = "SELECT DeducteeCode,FirstName,FlatNo,Premises,Road,Area,city,State,PinCode,PAN,DateofJoining,RetirementDate,DateofBirth,Gender,FatherName,EmailId,Designation,Occupation,RecptType,DeducteeType,PermanentEstablishment,IsDeducteeResident FROM  DeducteeMaster where DeducteeID = '" & Val1 & "'" & GetDeActiveUserQuery(Val1, Convert.ToInt16(Val4))

            ElseIf UCase(QueryType.Trim) = UCase("DeducteeCode".Trim) Then
                ' Picks one of four lookups by which arguments are empty. Val2 = "" looks up by
                ' deductee id in Val1. Val1 and Val3 both empty lists every code in org Val2. A
                ' non-empty Val3 filters org Val2 by type. Otherwise it checks for code Val1
                ' within org Val2.
                If Val2 = "" Then
                    QueryStr = "Select DeducteeCode from DeducteeMaster where DeducteeID='" & Val1 & "'" & GetDeActiveUserQuery(Val1, Convert.ToInt16(Val4))

                ElseIf Val1 = "" And Val3 = "" Then
                    QueryStr = "Select DeducteeCode from DeducteeMaster where OrgID='" & Val2 & "'"

                ElseIf Val3 <> "" Then
                    ' Val3 is inserted after IN without added parentheses, so the caller must
                    ' supply them, for example "(0,2)".
                    QueryStr = "Select DeducteeCode from DeducteeMaster where OrgID='" & Val2 & "' and deducteetype in " & Val3 & " "
                Else
                    ' DeducteeCode is compared unquoted here, so Val1 must be numeric text, for
                    ' example "105".
                    QueryStr = "Select DeducteeCode from DeducteeMaster where DeducteeCode=" & Val1 & " and Orgid='" & Val2 & "'"
                End If

            ElseIf UCase(QueryType.Trim) = UCase("OrgName") Then
                QueryStr = "Select OrgName from OrganizationMaster where Orgid='" & Val1 & "'"

            ElseIf UCase(QueryType.Trim) = UCase("OrgNameID") Then
                QueryStr = "select OrgName,Orgid from OrganizationMaster where ArchiveOrg=" & CInt(Val1) & ""

            ElseIf UCase(QueryType.Trim) = UCase("TAN") Then
                QueryStr = "select TAN from OrgTDSDetail where Orgid='" & Val1 & "'"

            ElseIf UCase(QueryType.Trim) = UCase("IsOrgExist") Then
                QueryStr = "select OrgName from OrganizationMaster where ArchiveOrg=0 and orgid = '" & Val1 & "'"

            ElseIf UCase(QueryType.Trim) = UCase("GetUserID".Trim) Then
                ' Both login values are passed through EscapeSqlLiteral, so an apostrophe in
                ' either one stays inside its quoted literal. The stored lgPassword is compared as
                ' plain text against Val2.
                QueryStr = "Select userid from UserMaster where LoginId= '" & EscapeSqlLiteral(Val1) & "' and lgPassword='" & EscapeSqlLiteral(Val2) & "'"

            ElseIf UCase(QueryType.Trim) = UCase("GetLoginID".Trim) Then
                QueryStr = "Select LoginID from UserMaster where userid='" & Val1 & "'"

            ElseIf UCase(QueryType.Trim) = UCase("GetAccessLevel".Trim) Then
                QueryStr = "Select AccessLevel from UserMaster where userid='" & Val1 & "'"

            ElseIf UCase(QueryType.Trim) = UCase("OrgAuthorisedPersons".Trim) Then
                QueryStr = "SELECT [OrgID],PRId as [ResponPersonId],[NameSignatory],[ResponPerson] as [Responsible Person],[PRDesignation] as [Designation],[PRFlatNo] as [Flat No],[PRPremises] as [Premises], [PRRoad]  as [Road], [PRArea] as [Area], [PRCity] as [City],  [PRPin] as [PIN], [PRFatherName] as [Fathers Name],[PRFax] as StdCode,[PRPhone] as  [Phone Number],[prmobileno] as [Mobile Number],[PREmail] as [Email ID],PRRemarks as [Remarks],RecordFlag FROM [OrgAuthorisedPersons] where Orgid='" & Val1 & "'"

            ElseIf UCase(QueryType.Trim) = UCase("GetUserName".Trim) Then
                QueryStr = "select * from GetUserName"

            ElseIf UCase(QueryType.Trim) = UCase("ReturnLGPassword".Trim) Then
                QueryStr = "select LGPassword from userMaster where UserID='" & Val1 & "'"

            ElseIf UCase(QueryType.Trim) = UCase("count(LoginID)".Trim) Then
                QueryStr = "Select count(LoginID) from userMaster where  LoginID='" & EscapeSqlLiteral(Val1) & "'"

            ElseIf UCase(QueryType.Trim) = UCase("MasterOtherTaxRateDPN".Trim) Then
                ' The leading % matches any Section1 value that ends with Val1. This keyword
                ' exists only in the non-revised half. With Revised = True it falls through and
                ' returns "".
                QueryStr = "Select * from MasterOtherTaxRate where Section1 like '%" & Val1 & "' and FinancialYear = '" & Val3 & "' and [Option] = '" & Val2 & "'"

            ElseIf UCase(QueryType.Trim) = UCase("MasterOtherTaxRate".Trim) Then
                QueryStr = "Select * from MasterOtherTaxRate where Section1 = '" & Val1 & "' and [Option] = '" & Val2 & "' and FinancialYear = '" & Val3 & "'"

            ElseIf UCase(QueryType.Trim) = UCase("MasterOtherSectionHead".Trim) Then
                QueryStr = "select * from MasterOtherSectionHead where Section1 = '" & Val1 & "'"

            ElseIf UCase(QueryType) = UCase("Transaction".Trim) Then
                ' Unlike most branches, this comparison does not trim QueryType, so a padded
                ' keyword will not match. The appended fragment has DeducteeID rewritten to
                ' DT.DeducteeID because both joined tables carry that column and an unqualified
                ' name would be ambiguous. Val2 is the financial year: it is spliced in unquoted
                ' and also parsed with Convert.ToInt16.
                QueryStr = "SELECT DT.Transactionid, DM.FirstName, DT.SectionCode, DT.Finyear, DT.PaymentAmount, DT.DateTaxDeducted, DT.DateAmountPaid  FROM DeducteeMaster DM INNER JOIN DeducteeTransactions DT ON DM.DeducteeID = DT.DeducteeId  where DT.Orgid='" & Val1 & "' and DT.finyear=" & Val2 & " and DT.Deducteeid='" & Val3 & "' and DT.formcode='" & Val4 & "'" & GetDeActiveUserQuery(Val1, Convert.ToInt16(Val2)).Replace("DeducteeID", "DT.DeducteeID") & " order by DT.finyear,DT.DateTaxDeducted"

            ElseIf UCase(QueryType.Trim) = UCase("DTChallanID".Trim) Then
                QueryStr = "select challanid from DeducteeTransactions where transactionid='" & Val1 & "'"

            ElseIf UCase(QueryType.Trim) = UCase("EntryHeadWithOrg".Trim) Then
                ' Years from 2013 on read HeadEntryTaxDeposit2013, whose select list has no
                ' SectionCode. Earlier years read HeadEntryTaxDeposit and include it. For example,
                ' Val2 = "2014" picks the 2013 table and Val2 = "2012" the older one. Val2 must be
                ' numeric, or CInt throws.
                If CInt(Val2) >= 2013 Then
                    QueryStr = "SELECT Om.Orgname as [Organization Name],HEd.ChallanID,HED.ChallanMonth,HED.ChallanNo,HED.BSRCode,HED.TOtalAmount as [Challan Amount],HED.Orgid, HED.DateDeposit as [Date of Deposit] from HeadEntryTaxDeposit2013 HED inner join  OrganizationMaster OM on HEd.Orgid=OM.Orgid where OM.Orgid='" & Val1 & "' and HED.finyear=" & Val2 & " and HED.ChallanMonth=" & Val3 & ""
                Else
                    QueryStr = "SELECT Om.Orgname as [Organization Name],HEd.ChallanID,HED.ChallanMonth,HEd.SectionCode,HED.ChallanNo,HED.BSRCode,HED.TOtalAmount as [Challan Amount],HED.Orgid, HED.DateDeposit as [Date of Deposit] from HeadEntryTaxDeposit HED inner join  OrganizationMaster OM on HEd.Orgid=OM.Orgid where OM.Orgid='" & Val1 & "' and HED.finyear=" & Val2 & " and HED.ChallanMonth=" & Val3 & ""
                End If
            ElseIf UCase(QueryType) = UCase("OrgDeducteeInnerJoin") Then
                ' A non-empty val5 switches the inactive-deductee filter to an inline NOT IN over
                ' Deducteeactive for year Val4. Without it, the GetDeActiveUserQuery fragment is
                ' appended instead. Val2 is appended after the 0 in the type list, so type 0 is
                ' always included.
                If val5 <> "" Then
                    If Val3 = "" Then
                        ' The iif chain maps deducteeType 0, 1 and 2 to labels, and any other
                        ' value to an empty label.
                        QueryStr = "Select d.DeducteeCode, d.FirstName as [Deductee's Name],d.PAN as [Permanent Account Number], iif(d.deducteeType=0,'Both', iif(d.deducteeType=1,'Others',iif(d.deducteeType=2, 'Employee',''))) as [Deductee_Type],d.deducteeID from Deducteemaster d inner join OrganizationMaster org on org.orgid = d.orgid  where org.Orgid='" & Val1 & "'  and d.deducteetype in (0," & Val2 & ")  and d.deducteeid not in(select distinct DeduteeId from Deducteeactive where orgid=D.orgid and deducteeid=d.deducteeid and activeyear=" & Val4 & ") "
                    Else
                        ' Val3 is raw SQL placed between the type filter and the NOT IN clause, so
                        ' it must begin with its own connective, for example "and d.PAN <> ''".
                        QueryStr = "Select d.DeducteeCode, d.FirstName as [Deductee's Name],d.PAN as [Permanent Account Number], iif(d.deducteeType=0,'Both', iif(d.deducteeType=1,'Others',iif(d.deducteeType=2, 'Employee',''))) as [Deductee_Type],d.deducteeID from Deducteemaster d inner join OrganizationMaster org on org.orgid = d.orgid  where org.Orgid='" & Val1 & "'  and d.deducteetype in (0," & Val2 & ") " & Val3 & " and d.deducteeid not in(select distinct DeduteeId from Deducteeactive where orgid=D.orgid and deducteeid=d.deducteeid and activeyear=" & Val4 & ") "
                    End If
                Else
                    If Val3 = "" Then
                        ' Val4 goes through Convert.ToInt16 here, so it must be a short integer
                        ' year.
                        QueryStr = "Select d.DeducteeCode, d.FirstName as [Deductee's Name],d.PAN as [Permanent Account Number], iif(d.deducteeType=0,'Both', iif(d.deducteeType=1,'Others',iif(d.deducteeType=2, 'Employee',''))) as [Deductee_Type],d.deducteeID from Deducteemaster d inner join OrganizationMaster org on org.orgid = d.orgid  where org.Orgid='" & Val1 & "'  and d.deducteetype in (0," & Val2 & ")" & GetDeActiveUserQuery(Val1, Convert.ToInt16(Val4))
                    Else
                        QueryStr = "Select d.DeducteeCode, d.FirstName as [Deductee's Name],d.PAN as [Permanent Account Number], iif(d.deducteeType=0,'Both', iif(d.deducteeType=1,'Others',iif(d.deducteeType=2, 'Employee',''))) as [Deductee_Type],d.deducteeID from Deducteemaster d inner join OrganizationMaster org on org.orgid = d.orgid  where org.Orgid='" & Val1 & "'  and d.deducteetype in (0," & Val2 & ") " & Val3 & "" & GetDeActiveUserQuery(Val1, Convert.ToInt16(Val4))
                    End If
                End If
            ElseIf UCase(QueryType) = UCase("OrgDeducteeSalary") Then
                ' With no extra filter in Val3, deductees who already have an
                ' EmployeesalaryDetails row for year Val4 in this org are dropped. With Val3
                ' present, the exclusion uses Deducteeactive for year Val4 instead.
                If Val3 = "" Then
                    QueryStr = "Select d.DeducteeCode, d.FirstName as [Deductee's Name],d.PAN as [Permanent Account Number], iif(d.deducteeType=0,'Both', iif(d.deducteeType=1,'Others',iif(d.deducteeType=2, 'Employee',''))) as [Deductee_Type],d.deducteeID from Deducteemaster d inner join OrganizationMaster org on org.orgid = d.orgid   where org.Orgid='" & Val1 & "'  and d.deducteetype in (0," & Val2 & ") and d.deducteeID not in (select Empid from EmployeesalaryDetails where finyear=" & CInt(Val4) & " and orgid='" & Val1 & "')"
                Else
                    QueryStr = "Select d.DeducteeCode, d.FirstName as [Deductee's Name],d.PAN as [Permanent Account Number], iif(d.deducteeType=0,'Both', iif(d.deducteeType=1,'Others',iif(d.deducteeType=2, 'Employee',''))) as [Deductee_Type],d.deducteeID from Deducteemaster d inner join OrganizationMaster org on org.orgid = d.orgid  where org.Orgid='" & Val1 & "'  and d.deducteetype in (0," & Val2 & ") " & Val3 & " and d.deducteeid not in(select distinct DeduteeId from Deducteeactive where orgid=D.orgid and deducteeid=d.deducteeid and activeyear=" & Val4 & ") "
                End If

            ElseIf UCase(QueryType.Trim) = UCase("HeadEntrytax1".Trim) Then
                ' Years from 2013 on read the 2013 tables and ignore Val2, because that table set
                ' is not filtered by section. Earlier years also filter SectionCode = Val2. Val4
                ' holds the transaction id here, not a year.
                If CInt(Val3) >= 2013 Then
                    QueryStr = "select * from headentryTaxDeposit2013 where Orgid = '" & Val1 & "' " & " and FinYear =" & Val3 & " and challanid in(select challanid from DeducteeTransactions2013 where Transactionid = '" & Val4 & "')"
                Else
                    QueryStr = "select * from headentryTaxDeposit where Orgid = '" & Val1 & "' " & " and SectionCode = '" & Val2 & "' and FinYear =" & Val3 & " and challanid in(select challanid from DeducteeTransactions where Transactionid = '" & Val4 & "')"
                End If

            ElseIf UCase(QueryType.Trim) = UCase("HeadEntrytax2".Trim) Then
                ' Same year split as HeadEntrytax1, with an added challanMonth = Val4 test; the
                ' transaction id moves to val5. Val4 is spliced in unquoted, so it must be
                ' numeric.
                If CInt(Val3) >= 2013 Then
                    QueryStr = "select * from headentryTaxDeposit2013 where Orgid = '" & Val1 & "' " & " and FinYear =" & Val3 & "  and  challanMonth = " & Val4 & " and challanid in(select challanid from DeducteeTransactions2013 where Transactionid = '" & val5 & "')"
                Else
                    QueryStr = "select * from headentryTaxDeposit where Orgid = '" & Val1 & "' " & " and SectionCode = '" & Val2 & "' and FinYear =" & Val3 & "  and  challanMonth = " & Val4 & " and challanid in(select challanid from DeducteeTransactions where Transactionid = '" & val5 & "')"
                End If

            ElseIf UCase(QueryType.Trim) = UCase("AccessLevel".Trim) Then
                QueryStr = "Select AccessLevel from UserMaster where userid='" & Val1 & "'"

            ElseIf UCase(QueryType.Trim) = UCase("BSRCheck".Trim) Then
                QueryStr = "Select BSRCode from OrgBankDetails where BSRCode='" & Val1 & "' and orgid = '" & Val2 & "'"
            ElseIf UCase(QueryType.Trim) = UCase("EditSalary".Trim) Then
                ' Lists salary rows for org Val1 and year Val2 together with deductee details. The
                ' fld1a > 0 test keeps only rows with a positive total salary. Ecess and SHEC are
                ' added and rounded to two decimals as one column.
                QueryStr = "SELECT DeducteeMaster.FirstName, DeducteeMaster.PAN, DeducteeMaster.Designation, DeducteeMaster.DateofJoining, DeducteeMaster.RetirementDate, EmployeesalaryDetails.fld1a as [Total Amount of Salary], EmployeesalaryDetails.fld1b as [Value of Perquisite U/s 17(2)], EmployeesalaryDetails.fld1c as [Profits in lieu of salary under Section 17(3)], EmployeesalaryDetails.fld2 as [Allowance to the Extent exempt U/s 10], EmployeesalaryDetails.fld4b as [Total Deduction U/s 16(ii)], EmployeesalaryDetails.fld4c as [Total Deduction U/s 16(iii)], EmployeesalaryDetails.fld6 as [Income Chargeable under the Head Salaries], EmployeesalaryDetails.fld7 as [Income (Including loss from HP)], EmployeesalaryDetails.fld8 as [Gross Total Income], EmployeesalaryDetails.fld10 as [Total amount deductible under Chapter VI-A], EmployeesalaryDetails.fld11 as [Total Taxable Income], EmployeesalaryDetails.fld12 as [Total Tax (Income tax on total Income], EmployeesalaryDetails.surcharge as [Surcharge], Round((EmployeesalaryDetails.Ecess + EmployeesalaryDetails.SHEC),2) as [Education Cess and SHEC], EmployeesalaryDetails.fld13III as [Relief Under Section89], EmployeesalaryDetails.fld15 as [Net Tax Payable], EmployeesalaryDetails.fld16 as [Tax Deducted at Source for the whole year], EmployeesalaryDetails.fld17 as [Shortfall in Tax deduction/Excess tax deduction],EmployeesalaryDetails.Empid, EmployeesalaryDetails.Salaryid FROM DeducteeMaster INNER JOIN EmployeesalaryDetails ON DeducteeMaster.DeducteeID = EmployeesalaryDetails.Empid where EmployeesalaryDetails.orgid = '" & Val1 & "' and EmployeesalaryDetails.finyear = " & CInt(Val2) & " and fld1a > 0"

            ElseIf UCase(QueryType.Trim) = UCase("DelSalary".Trim) Then
                ' This branch has a side effect. It first reads the org, employee and year that
                ' belong to salary id Val2. Any 12BA rows found through them are then deleted at
                ' once, while the returned string deletes from the table named in Val1.
                Dim tblSal As New DataTable
                tblSal = getTable("Select Orgid,Empid,finyear From EmployeesalaryDetails Where salaryid =  '" & Val2 & "'", True, False)
                ' Val1 must equal one of the listed table names exactly, case included, because it
                ' is also spliced in as the table name. Any other value leaves QueryStr empty.
                If Val1 = "EmployeesalaryDetails" Then
                    QueryStr = "delete from " & Val1 & " where salaryid =  '" & Val2 & "'"
                ElseIf Val1 = "EmployeeChapVIADetails" Then
                    QueryStr = "delete from " & Val1 & " where salaryid =  '" & Val2 & "'"
                ElseIf Val1 = "EmployeeAllowances" Then
                    QueryStr = "delete from  " & Val1 & " where salaryid =  '" & Val2 & "'"

                ElseIf Val1 = "EmployeeHousePropertyLenderPAN" Then
                    QueryStr = "delete from  " & Val1 & " where salaryid =  '" & Val2 & "'"
                ElseIf Val1 = "EmployeeHRAWithLandLordPAN" Then
                    QueryStr = "delete from  " & Val1 & " where salaryid =  '" & Val2 & "'"
                ElseIf Val1 = "EmployeeSuperAnnuationAdditional" Then
                    QueryStr = "delete from  " & Val1 & " where salaryid =  '" & Val2 & "'"
                End If
                ' The lookup needs the EmployeesalaryDetails row for Val2 to still exist. If the
                ' caller has already run the delete against EmployeesalaryDetails, later calls
                ' find no row and the 12BA deletes are skipped.
                If tblSal.Rows.Count > 0 Then
                    Try
                        Dim qrySal(3) As String

                        ' The three statements share one filter built from the looked-up row.
                        ' Finyear is emitted unquoted as the stored value's text.
                        qrySal(0) = "delete from Employee12BADetails where EmpId = '" & tblSal.Rows(0)("Empid").ToString & "' AND Orgid= '" & tblSal.Rows(0)("Orgid").ToString & "' AND Finyear=" & tblSal.Rows(0)("Finyear").ToString & " "
                        qrySal(1) = "delete from Employee12BAOthersBenefit where EmpId = '" & tblSal.Rows(0)("Empid").ToString & "' AND Orgid= '" & tblSal.Rows(0)("Orgid").ToString & "' AND Finyear=" & tblSal.Rows(0)("Finyear").ToString & " "
                        qrySal(2) = "delete from Employee12BAOthers where EmpId = '" & tblSal.Rows(0)("Empid").ToString & "' AND Orgid= '" & tblSal.Rows(0)("Orgid").ToString & "' AND Finyear=" & tblSal.Rows(0)("Finyear").ToString & " "

                        ' The result of executeTransaction is not used, and any exception in this
                        ' block is caught and dropped. The query string is returned whether or not
                        ' the 12BA deletes succeed.
                        If executeTransaction(qrySal) Then

                        End If
                    Catch ex As Exception

                    End Try
                End If
            ElseIf UCase(QueryType.Trim) = UCase("DelSalary12BA".Trim) Then
                ' Deletes 12BA data by employee Val2, org Val3 and year Val4, which CInt must be
                ' able to parse. Only the three listed table names produce a statement; any other
                ' Val1 returns "".
                If Val1 = "Employee12BADetails" Then
                    QueryStr = "delete from " & Val1 & " where EmpId =  '" & Val2 & "' AND Orgid= '" & Val3 & "' AND Finyear=" & CInt(Val4) & " "

                ElseIf Val1 = "Employee12BAOthersBenefit" Then
                    QueryStr = "delete from " & Val1 & " where EmpId =  '" & Val2 & "' AND Orgid= '" & Val3 & "' AND Finyear=" & CInt(Val4) & " "

                ElseIf Val1 = "Employee12BAOthers" Then
                    QueryStr = "delete from  " & Val1 & " where EmpId =  '" & Val2 & "' AND Orgid= '" & Val3 & "' AND Finyear=" & CInt(Val4) & " "

                End If

            End If

        Else
            ' The revised half mirrors the keywords above. Most queries are redirected to the
            ' Revised tables, and some add a Quarter filter taken from RvQuarter.
            If UCase(QueryType.Trim) = UCase("PANMaster".Trim) Then
                QueryStr = "select ID,Panno,EmployeeName from PANMaster where org = '" & Val1 & "'"
            ElseIf UCase(QueryType.Trim) = UCase("ChallanDump".Trim) Then
                QueryStr = "select ChallanDump.SerialNo,ChallanDump.FormNo,ChallanDump.SectionCode,ChallanDump.TDS,ChallanDump.Surcharge,ChallanDump.EducationCess,ChallanDump.Interest,ChallanDump.Others,ChallanDump.TotalTax,ChallanDump.ChequeNo,ChallanDump.BSRCode,ChallanDump.DateDeposit,ChallanDump.ChallanNo,ChallanDump.TdsDeposited,ChallanDump.Quarter,ChallanDump.org,ChallanDump.FyID,ChallanDump.BankName,ChallanDump.ChequeDate,OrgFinancialYear.FinancialYear from ChallanDump inner join OrgFinancialYear on OrgFinancialYear.OrgID = ChallanDump.org and OrgFinancialYear.FYID = ChallanDump.FyID where ChallanDump.org = '" & Val1 & "' and OrgFinancialYear.FinancialYear in ('2007-08','2008-09','2009-10')"
            ElseIf UCase(QueryType.Trim) = UCase("2627_Annexure".Trim) Then
                Dim str(5) As String
                ' Identical to the non-revised annexure branch, including the five-field Val2
                ' layout and the fixed financial-year list. It reads the same non-revised tables.
                str = Val2.Split(";")
                If str(2) <> "92A" And str(2) <> "92B" Then
                    QueryStr = "SELECT AA.FormNo, AA.SectionCode, AA.DeducteeCode, AA.PANNo, AA.DeducteeName, AA.Address1, AA.Address2, AA.Address3, AA.Address4, AA.Address5, state.state_code as [State], AA.PinCode, AA.PurchaseValue, AA.AmountPayment, AA.DateAmountPaid, AA.Rate, AA.TaxDeducted, AA.DateTaxDeducted, AA.DateTaxPaid, AA.BankBranch, AA.ChallanNo, AA.DateFurnishing, AA.Reason, AA.Quarter, AA.EntryFlag, AA.org, AA.FyID, AA.Tax, AA.Surcharge, AA.EduCess, AA.TobePrinted, AA.ChallanSerialNo, AA.Interest, AA.Others, AA.TotalTaxDeposited, AA.EmpRefNo, AA.CorrectionMode, AA.Corrected, AA.PreviousID FROM (2627_Annexure AS AA INNER JOIN OrgFinancialYear AS OO ON AA.FyID = OO.FYID) INNER JOIN state ON AA.State = state.state_name where AA.org = '" & Val1 & "' and AA.ChallanSerialNo = " & str(0) & " and AA.FormNo = '" & str(1) & "' and AA.SectionCode = '" & str(2) & "' and AA.Quarter = " & str(3) & " and AA.FyID = '" & str(4) & "' and OO.FinancialYear in ('2007-08','2008-09','2009-10')"
                Else
                    QueryStr = "SELECT distinct AA.RowID,AA.FormNo, '" & str(2) & "' as SectionCode, AA.DeducteeCode, AA.PANNo, AA.DeducteeName, AA.Address1, AA.Address2, AA.Address3, AA.Address4, AA.Address5, state.state_code AS State, AA.PinCode, AA.PurchaseValue, AA.AmountPayment, AA.DateAmountPaid, AA.Rate, AA.TaxDeducted, AA.DateTaxDeducted, AA.DateTaxPaid, AA.BankBranch, AA.ChallanNo, AA.DateFurnishing, AA.Reason, AA.Quarter, AA.EntryFlag, AA.org, AA.FyID, AA.Tax, AA.Surcharge, AA.EduCess, AA.TobePrinted, AA.ChallanSerialNo, AA.Interest, AA.Others, AA.TotalTaxDeposited, AA.EmpRefNo, AA.CorrectionMode, AA.Corrected, AA.PreviousID FROM ((2627_Annexure AS AA INNER JOIN OrgFinancialYear AS OO ON AA.FyID = OO.FYID) INNER JOIN state ON AA.State = state.state_name) INNER JOIN ChallanDump ON (AA.Quarter = ChallanDump.Quarter) AND (AA.org = ChallanDump.org) AND (AA.FyID = ChallanDump.FyID) AND (AA.ChallanSerialNo = ChallanDump.SerialNo) AND (AA.FormNo = ChallanDump.FormNo) WHERE AA.org = '" & Val1 & "' and AA.ChallanSerialNo = " & str(0) & " and AA.FormNo = '" & str(1) & "' and ChallanDump.SectionCode = '" & str(2) & "' and AA.Quarter = " & str(3) & " and AA.FyID = '" & str(4) & "' and OO.FinancialYear in ('2007-08','2008-09','2009-10')"
                End If
            ElseIf UCase(QueryType.Trim) = UCase("PAN_Deductee".Trim) Then
                ' The same positional ? parameters as the non-revised form, in the same order:
                ' PAN, then org id. Only the table differs.
                QueryStr = "select PAN from DeducteeMasterRevised where PAN <> 'PANNOTAVBL' and PAN <> 'PANAPPLIED' and PAN <> 'PANINVALID' and PAN = ? and orgid = ?"

            ElseIf UCase(QueryType.Trim) = UCase("DeducteeType".Trim) Then

                ' Revised deductee listing with no Val3 switch and no inactive-deductee fragment.
                ' It adds a Quarter column in both halves of the UNION ALL. State and PinCode are
                ' cast to varchar(10) so that each column's type matches the blank first row.
                QueryStr = "SELECT top 1 '' as OrgID,'' as DeducteeID,'' as DeducteeCode,'' as LastName,'' as FirstName,'' as MiddleName,'' as FlatNo,'' as Premises,'' as Road,'' as Area,'' as city,'' as State,'' as PinCode,'' as PAN,'' as DateofJoining,'' as RetirementDate,'' as DateofBirth,'' as Gender,'' as FatherName,'' as EmailId,'' as Designation,'' as Occupation,'' as RecptType,'' as CreatedBy,'' as CreatedOn,'' as LastUpdatedBy,'' as LastUpdatedOn,'' as RecState,'' as DeducteeType,'' as PanRefNumber,'' as AutoNumber,'' as RecordFlag,'' as PanUpdateFlag,'' as DNameFlag , '' as PanValidFlag , '' as PanCountupdate ,'' as Quarter, '' as DedAddress, '' as DedContact, '' as DedTIN , '' as PermanentEstablishment ,'' as IsDeducteeResident FROM DeducteeMasterRevised union all select OrgID, DeducteeID, Cast(DeducteeCode As Varchar(10)), LastName, FirstName, MiddleName, FlatNo, Premises, Road, Area, city, Cast([State] As Varchar(10)), Cast(PinCode As Varchar(10)), PAN, DateofJoining, RetirementDate, DateofBirth, Gender, FatherName, EmailId, Designation, Occupation, RecptType, CreatedBy, CreatedOn, LastUpdatedBy, LastUpdatedOn, RecState, DeducteeType, PanRefNumber, AutoNumber, RecordFlag, PanUpdateFlag, DNameFlag ,  PanValidFlag , PanCountupdate , [Quarter], DedAddress, DedContact, DedTIN, PermanentEstablishment, IsDeducteeResident from DeducteeMasterRevised where DeducteeType in (" & Val1 & ") and Orgid='" & Val2 & "' "

            ElseIf UCase(QueryType.Trim) = UCase("PAN".Trim) Then

                ' Unlike the non-revised PAN check, no GetDeActiveUserQuery fragment is appended,
                ' so Val4 is not parsed here.
                QueryStr = "select PAN from deducteemasterRevised where PAN = '" & Val1 & "' and orgId='" & Val2 & "' and deducteeid <> '" & Val3 & "'"

            ElseIf UCase(QueryType.Trim) = UCase("getStateOrder".Trim) Then
                QueryStr = "select syscode from getStateOrder where order1=" & CInt(Val1) & ""

            ElseIf UCase(QueryType.Trim) = UCase("SelectAllDataDeductee".Trim) Then
                QueryStr = "SELECT DeducteeCode,FirstName,FlatNo,Premises,Road,Area,city,State,PinCode,PAN,DateofJoining,RetirementDate,DateofBirth,Gender,FatherName,EmailId,Designation,Occupation,RecptType,DeducteeType,RecordFlag,PermanentEstablishment,IsDeducteeResident FROM  DeducteeMasterRevised where DeducteeID = '" & Val1 & "'"

            ElseIf UCase(QueryType.Trim) = UCase("DeducteeCode".Trim) Then
                ' Same four-way choice as the non-revised DeducteeCode branch, run against
                ' DeducteeMasterRevised and without the inactive-deductee fragment.
                If Val2 = "" Then
                    QueryStr = "Select DeducteeCode from DeducteeMasterRevised where DeducteeID='" & Val1 & "'"

                ElseIf Val1 = "" And Val3 = "" Then
                    QueryStr = "Select DeducteeCode from DeducteeMasterRevised where OrgID='" & Val2 & "'"

                ElseIf Val3 <> "" Then
                    ' Val3 again must carry its own parentheses after IN.
                    QueryStr = "Select DeducteeCode from DeducteeMasterRevised where OrgID='" & Val2 & "' and deducteetype in " & Val3 & " "
                Else
                    QueryStr = "Select DeducteeCode from DeducteeMasterRevised where DeducteeCode=" & Val1 & " and Orgid='" & Val2 & "'"
                End If

            ElseIf UCase(QueryType.Trim) = UCase("OrgName") Then
                QueryStr = "Select OrgName from OrganizationMasterRevised where Orgid='" & Val1 & "'"

            ElseIf UCase(QueryType.Trim) = UCase("OrgNameID") Then
                QueryStr = "select OrgName,Orgid from OrganizationMasterRevised where ArchiveOrg=" & CInt(Val1) & ""

            ElseIf UCase(QueryType.Trim) = UCase("TAN") Then
                QueryStr = "select TAN from OrgTDSDetailRevised where Orgid='" & Val1 & "'"

            ElseIf UCase(QueryType.Trim) = UCase("IsOrgExist") Then
                QueryStr = "select OrgName from OrganizationMasterRevised where ArchiveOrg=0 and orgid = '" & Val1 & "'"

            ElseIf UCase(QueryType.Trim) = UCase("GetUserID".Trim) Then
                QueryStr = "Select userid from UserMaster where LoginId= '" & EscapeSqlLiteral(Val1) & "' and lgPassword='" & EscapeSqlLiteral(Val2) & "'"

            ElseIf UCase(QueryType.Trim) = UCase("GetLoginID".Trim) Then
                QueryStr = "Select LoginID from UserMaster where userid='" & Val1 & "'"

            ElseIf UCase(QueryType.Trim) = UCase("GetAccessLevel".Trim) Then
                QueryStr = "Select AccessLevel from UserMaster where userid='" & Val1 & "'"

            ElseIf UCase(QueryType.Trim) = UCase("OrgAuthorisedPersons".Trim) Then
                QueryStr = "SELECT [OrgID],PRId as [ResponPersonId],[NameSignatory],[ResponPerson] as [Responsible Person],[PRDesignation] as [Designation],[PRFlatNo] as [Flat No],[PRPremises] as [Premises], [PRRoad]  as [Road], [PRArea] as [Area], [PRCity] as [City],  [PRPin] as [PIN], [PRFatherName] as [Fathers Name],[PRFax] as StdCode,[PRPhone] as  [Phone Number],[prmobileno] as [Mobile Number],[PREmail] as [Email ID],PRRemarks as [Remarks] ,RecordFlag  FROM [OrgAuthorisedPersonsRevised] where Orgid='" & Val1 & "'"

            ElseIf UCase(QueryType.Trim) = UCase("GetUserName".Trim) Then
                QueryStr = "select * from GetUserName"

            ElseIf UCase(QueryType.Trim) = UCase("ReturnLGPassword".Trim) Then
                QueryStr = "select LGPassword from userMaster where UserID='" & Val1 & "'"

            ElseIf UCase(QueryType.Trim) = UCase("count(LoginID)".Trim) Then
                QueryStr = "Select count(LoginID) from userMaster where  LoginID='" & EscapeSqlLiteral(Val1) & "'"

            ElseIf UCase(QueryType.Trim) = UCase("MasterOtherTaxRate".Trim) Then
                QueryStr = "Select * from MasterOtherTaxRate where Section1 = '" & Val1 & "' and [Option] = '" & Val2 & "' and FinancialYear = '" & Val3 & "'"

            ElseIf UCase(QueryType.Trim) = UCase("MasterOtherSectionHead".Trim) Then
                QueryStr = "select * from MasterOtherSectionHead where Section1 = '" & Val1 & "'"

            ElseIf UCase(QueryType) = UCase("Transaction".Trim) Then
                ' No year parsing happens here, and QueryType is not trimmed before comparison, so
                ' a padded keyword falls through.
                QueryStr = "SELECT DT.Transactionid, DM.FirstName, DT.SectionCode, DT.Finyear, DT.PaymentAmount, DT.DateTaxDeducted, DT.DateAmountPaid  FROM DeducteeMasterRevised DM INNER JOIN DeducteeTransactionsRevised DT ON DM.DeducteeID = DT.DeducteeId  where DT.Orgid='" & Val1 & "' and DT.finyear=" & Val2 & " and DT.Deducteeid='" & Val3 & "' and DT.formcode='" & Val4 & "' order by DT.finyear,DT.DateTaxDeducted"

            ElseIf UCase(QueryType.Trim) = UCase("DTChallanID".Trim) Then
                QueryStr = "select challanid from DeducteeTransactionsRevised where transactionid='" & Val1 & "'"

            ElseIf UCase(QueryType.Trim) = UCase("EntryHeadWithOrg".Trim) Then
                ' No 2013 split in revised mode; it always reads HeadEntryTaxDepositRevised and
                ' includes SectionCode.
                QueryStr = "SELECT Om.Orgname as [Organization Name],HEd.ChallanID,HED.ChallanMonth,HEd.SectionCode,HED.ChallanNo,HED.BSRCode,HED.TOtalAmount as [Challan Amount],HED.Orgid, HED.DateDeposit as [Date of Deposit] from HeadEntryTaxDepositRevised HED inner join  OrganizationMasterRevised OM on HEd.Orgid=OM.Orgid where OM.Orgid='" & Val1 & "' and HED.finyear=" & Val2 & " and HED.ChallanMonth=" & Val3 & ""

            ElseIf UCase(QueryType) = UCase("OrgDeducteeInnerJoin") Then
                ' Revised lists always include types 0 and 1 before the Val2 codes. RvQuarter must
                ' be numeric because it goes through CInt; the default "" would throw.
                If Val3 = "" Then
                    QueryStr = "Select d.DeducteeCode, d.FirstName as [Deductee's Name],d.PAN as [Permanent Account Number], iif(d.deducteeType=0,'Both', iif(d.deducteeType=1,'Others',iif(d.deducteeType=2, 'Employee',''))) as [Deductee_Type],d.deducteeID from DeducteemasterRevised d Where d.orgid in (Select Distinct OrgId From OrganizationMasterRevised org where org.orgid='" & Val1 & "' and org.Quarter=" & CInt(RvQuarter) & " ) AND d.deducteetype in (0,1," & Val2 & ") "
                Else
                    ' When Val3 is supplied, the deductee's own Quarter must also equal RvQuarter,
                    ' and Val3 is appended last as raw SQL.
                    QueryStr = "Select d.DeducteeCode, d.FirstName as [Deductee's Name],d.PAN as [Permanent Account Number], iif(d.deducteeType=0,'Both', iif(d.deducteeType=1,'Others',iif(d.deducteeType=2, 'Employee',''))) as [Deductee_Type],d.deducteeID from DeducteemasterRevised d Where d.orgid in (Select Distinct OrgId From OrganizationMasterRevised org where org.orgid='" & Val1 & "' and org.Quarter=" & CInt(RvQuarter) & " ) and d.Quarter=" & CInt(RvQuarter) & " and d.deducteetype in (0,1," & Val2 & ") " & Val3 & ""
                End If
            ElseIf UCase(QueryType) = UCase("OrgDeducteeSalary") Then
                ' With no Val3, deductees who already have a revised salary row for year Val4 are
                ' excluded, and the deductee must match RvQuarter. With Val3, only the quarter and
                ' type filters apply, followed by Val3.
                If Val3 = "" Then
                    QueryStr = "Select d.DeducteeCode, d.FirstName as [Deductee's Name],d.PAN as [Permanent Account Number], iif(d.deducteeType=0,'Both', iif(d.deducteeType=1,'Others',iif(d.deducteeType=2, 'Employee',''))) as [Deductee_Type],d.deducteeID from DeducteemasterRevised d inner join OrganizationMasterRevised org on org.orgid = d.orgid   where org.Orgid='" & Val1 & "'  and d.deducteetype in (0," & Val2 & ") and d.deducteeID not in (select Empid from EmployeesalaryDetailsRevised where finyear=" & CInt(Val4) & " and orgid='" & Val1 & "') and d.Quarter=" & CInt(RvQuarter) & " "
                Else
                    QueryStr = "Select d.DeducteeCode, d.FirstName as [Deductee's Name],d.PAN as [Permanent Account Number], iif(d.deducteeType=0,'Both', iif(d.deducteeType=1,'Others',iif(d.deducteeType=2, 'Employee',''))) as [Deductee_Type],d.deducteeID from DeducteemasterRevised d inner join OrganizationMasterRevised org on org.orgid = d.orgid  where org.Orgid='" & Val1 & "'  and d.Quarter=" & CInt(RvQuarter) & " and d.deducteetype in (0," & Val2 & ") " & Val3 & ""
                End If
            ElseIf UCase(QueryType.Trim) = UCase("HeadEntrytax1".Trim) Then
                ' Revised challan lookup is never split by year and always filters on SectionCode
                ' = Val2.
                QueryStr = "select * from headentryTaxDepositRevised where Orgid = '" & Val1 & "' " & " and SectionCode = '" & Val2 & "' and FinYear =" & Val3 & " and challanid in(select challanid from DeducteeTransactionsRevised where Transactionid = '" & Val4 & "')"
            ElseIf UCase(QueryType.Trim) = UCase("HeadEntrytax2".Trim) Then
                QueryStr = "select * from headentryTaxDepositRevised where Orgid = '" & Val1 & "' " & " and SectionCode = '" & Val2 & "' and FinYear =" & Val3 & "  and  challanMonth = " & Val4 & " and challanid in(select challanid from DeducteeTransactionsRevised where Transactionid = '" & val5 & "')"
            ElseIf UCase(QueryType.Trim) = UCase("AccessLevel".Trim) Then
                QueryStr = "Select AccessLevel from UserMaster where userid='" & Val1 & "'"

            ElseIf UCase(QueryType.Trim) = UCase("BSRCheck".Trim) Then
                QueryStr = "Select BSRCode from OrgBankDetails where BSRCode='" & Val1 & "' and orgid = '" & Val2 & "'"

            ElseIf UCase(QueryType.Trim) = UCase("EditSalary".Trim) Then
                ' Deductee details come from DeducteeMasterRevised, and salary figures from
                ' EmployeesalaryDetails, under the same fld1a > 0 rule as the non-revised form.
                QueryStr = "SELECT DeducteeMasterRevised.FirstName, DeducteeMasterRevised.PAN, DeducteeMasterRevised.Designation, DeducteeMasterRevised.DateofJoining, DeducteeMasterRevised.RetirementDate, EmployeesalaryDetails.fld1a as [Total Amount of Salary], EmployeesalaryDetails.fld1b as [Value of Perquisite U/s 17(2)], EmployeesalaryDetails.fld1c as [Profits in lieu of salary under Section 17(3)], EmployeesalaryDetails.fld2 as [Allowance to the Extent exempt U/s 10], EmployeesalaryDetails.fld4b as [Total Deduction U/s 16(ii)], EmployeesalaryDetails.fld4c as [Total Deduction U/s 16(iii)], EmployeesalaryDetails.fld6 as [Income Chargeable under the Head Salaries], EmployeesalaryDetails.fld7 as [Income (Including loss from HP)], EmployeesalaryDetails.fld8 as [Gross Total Income], EmployeesalaryDetails.fld10 as [Total amount deductible under Chapter VI-A], EmployeesalaryDetails.fld11 as [Total Taxable Income], EmployeesalaryDetails.fld12 as [Total Tax (Income tax on total Income], EmployeesalaryDetails.surcharge as [Surcharge], Round((EmployeesalaryDetails.Ecess + EmployeesalaryDetails.SHEC),2) as [Education Cess and SHEC], EmployeesalaryDetails.fld13III as [Relief Under Section89], EmployeesalaryDetails.fld15 as [Net Tax Payable], EmployeesalaryDetails.fld16 as [Tax Deducted at Source for the whole year], EmployeesalaryDetails.fld17 as [Shortfall in Tax deduction/Excess tax deduction],EmployeesalaryDetails.Empid, EmployeesalaryDetails.Salaryid FROM DeducteeMasterRevised INNER JOIN EmployeesalaryDetails ON DeducteeMasterRevised.DeducteeID = EmployeesalaryDetails.Empid where EmployeesalaryDetails.orgid = '" & Val1 & "' and EmployeesalaryDetails.finyear = " & CInt(Val2) & " and fld1a > 0"

            ElseIf UCase(QueryType.Trim) = UCase("DelSalary".Trim) Then
                Dim tblSal As New DataTable
                ' Looks up the revised salary row for Val2. As in the non-revised branch, Val1
                ' must exactly match one of the listed table names or QueryStr stays empty.
                tblSal = getTable("Select Orgid,Empid,finyear From EmployeesalaryDetailsRevised Where salaryid =  '" & Val2 & "'", True, False)
                If Val1 = "EmployeesalaryDetailsRevised" Then
                    QueryStr = "delete from " & Val1 & " where salaryid =  '" & Val2 & "'"
                ElseIf Val1 = "EmployeeChapVIADetailsRevised" Then
                    QueryStr = "delete from " & Val1 & " where salaryid =  '" & Val2 & "'"
                ElseIf Val1 = "EmployeeAllowancesRevised" Then
                    QueryStr = "delete from  " & Val1 & " where salaryid =  '" & Val2 & "'"
                ElseIf Val1 = "GratuityAllowancesRevised" Then
                    QueryStr = "delete from  " & Val1 & " where salaryid =  '" & Val2 & "'"
                ElseIf Val1 = "EmployeeHousePropertyLenderPANRevised" Then
                    QueryStr = "delete from  " & Val1 & " where salaryid =  '" & Val2 & "'"
                ElseIf Val1 = "EmployeeHRAWithLandLordPANRevised" Then
                    QueryStr = "delete from  " & Val1 & " where salaryid =  '" & Val2 & "'"
                ElseIf Val1 = "EmployeeSuperAnnuationAdditionalRevised" Then
                    QueryStr = "delete from  " & Val1 & " where salaryid =  '" & Val2 & "'"
                End If
                If tblSal.Rows.Count > 0 Then
                End If
            ElseIf UCase(QueryType.Trim) = UCase("DelSalary12BA".Trim) Then
            End If
        End If
        Return QueryStr
    End Function

    ''' <summary>
    ''' Doubles each apostrophe so the value cannot close the surrounding quoted literal; for
    ''' example, O'Neil becomes O''Neil. Only the GetUserID and count(LoginID) branches call it.
    ''' </summary>
    Private Shared Function EscapeSqlLiteral(ByVal value As String) As String
        ' A Nothing input becomes an empty string, so the caller's concatenation yields '' instead
        ' of throwing on Replace.
        If value Is Nothing Then
            Return ""
        End If
        Return value.Replace("'", "''")
    End Function


End Class
