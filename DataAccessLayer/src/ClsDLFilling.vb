' Loads everything needed to file one organization's return for one form, financial year and
' quarter into the public DataTables of ClsDLFilling, all through constructors. The first
' constructor queries ClsDLDataManager's current connection and picks tables and filters by year
' band. The second first repoints ClsDLDataManager's shared connection at a caller-supplied
' connection string, then reads challans and transactions through a server function and loads
' salary data from a stored procedure. The third only records the period and builds the
' organization object. Quarters are zero-based throughout and stored one-based in queries, and
' only form 24Q in quarter 3 also loads salary, Chapter VI-A and allowance tables.
' TotalPaymentAmount sums whatever FillingTransaction holds.
Imports System.Data.OleDb
Imports GenricClass

Imports System.Data.SqlClient
Imports Upload_24G

Imports System.Transactions
Imports Newtonsoft.Json
Imports System.Text.RegularExpressions

Partial Public Class ClsDLFilling


    ''' <summary>
    ''' Declared but never assigned by the code here; the tables below are kept as separate fields
    ''' instead of inside this DataSet.
    ''' </summary>
    Public DSfilling As DataSet
    ''' <summary>
    ''' Built by every constructor before any query that reads OrgID from it, so it is never Nothing
    ''' after construction.
    ''' </summary>
    Public FillingOrganizationObject As ClsDLOrganization
    Public FillingOrganization As DataTable
    ''' <summary>
    ''' Challan rows for the period, ordered by row number; which table they come from depends on
    ''' the constructor and the financial year.
    ''' </summary>
    Public FillingChallan As DataTable
    Public FillingTransaction As DataTable
    ''' <summary>
    ''' Filled only for form 24Q in quarter 3; for every other form or quarter this and the Chapter
    ''' VI-A, landlord, lender, superannuation and allowance tables stay Nothing.
    ''' </summary>
    Public fillingSalaryDetails As DataTable
    Public FillingChallanOrgRevised As DataTable
    Public ChapviaDetails As DataTable
    Public ChapviaCCFDetails As DataTable
    Public ChapviaCCGDetails As DataTable
    Public ExemptSectionAllowDetails As DataTable
    Public fillingSalaryLandlord As DataTable
    Public fillingSalaryLender As DataTable
    Public fillingSuperannuation As DataTable

    Public PersonResponsible As String
    ''' <summary>
    ''' Zero-based quarter as passed in: 0 to 3, where 3 is the last quarter and becomes Ch_Qtr 4 in
    ''' queries.
    ''' </summary>
    Public Quarterfilling As Integer
    Public financialyearFilling As Integer
    Public formCodeFilling As String
    Private Annexturetable As DataTable
    Private stt As New StateRevised
    Const ERROR_FILE_NOT_FOUND = 2
    Const ERROR_ACCESS_DENIED = 5
    ''' <summary>
    ''' The For loops in this class declare their own i, so they neither read nor change this shared
    ''' counter.
    ''' </summary>
    Shared i As Integer = 0

    ''' <summary>
    ''' Shared across every instance in the process, so a value set for one organization stays in
    ''' force for the next filing until changed.
    ''' </summary>
    Public Shared Reg24QFiledEarlier As String = "" 'Y-Yes, N-No, ""-No option selected
    ''' <summary>
    ''' Cleared by the first constructor whenever Reg24QFiledEarlier is "N" or empty, so a token
    ''' survives only while the answer is "Y".
    ''' </summary>
    Public Shared Reg24QFiledEarlierTokenNo As String = ""

    Dim k As Integer = 0

    Public OrgBatchIndicator As String = ""
    ''' <summary>
    ''' Shared, so one value applies to all instances at once.
    ''' </summary>
    Public Shared FvuVersionNew As String = ""
    Public Shared FvuVersionOld As String = ""


    ''' <summary>
    ''' Public accumulators with no initializer; they start at zero on each new instance.
    ''' </summary>
    Public g_F27A_NoOfDeducteeRecords As Double
    Public g_F27A_AmountOfpayment As Double
    Public g_F27A_TotalIncomeTaxDeducted As Double

    Public sFillingVersonRS As String = "Valrelix eTDS"
    Public Sub New(ByVal FillingOrgid As String, ByVal financialyear As Integer, ByVal FillingQuarter As Integer, ByVal FillingFormCode As String, Optional ByVal Revisedfl As Boolean = False)
        ' Runs before anything else so a stale token from an earlier "Yes" answer is not carried
        ' into a filing marked "No" or unanswered.
        If Reg24QFiledEarlier = "N" Or Reg24QFiledEarlier = "" Then
            Reg24QFiledEarlierTokenNo = ""
        End If


        Me.Quarterfilling = FillingQuarter
        Me.financialyearFilling = financialyear
        Dim formcode As String = ""

        ' From financial year 2026 numeric form codes are translated to the lettered codes used by
        ' every query below; any other value passes through unchanged, e.g. "140" becomes "26Q"
        ' while "26Q" stays "26Q".
        If financialyear >= 2026 Then

            Select Case FillingFormCode

                Case "138"
                    FillingFormCode = "24Q"
                Case "140"
                    FillingFormCode = "26Q"
                Case "144"
                    FillingFormCode = "27Q"
                Case "143"
                    FillingFormCode = "27EQ"
            End Select
        End If


        formcode = FillingFormCode
        Me.formCodeFilling = FillingFormCode
        Me.FillingOrganizationObject = New ClsDLOrganization(FillingOrgid, False)
        ' Single quotes are doubled so the values can sit inside quoted SQL literals; the
        ' concatenated queries below use these copies, while the raw values go to methods that
        ' take parameters.
        Dim orgidSql As String = Replace(FillingOrgid, "'", "''")
        Dim formCodeSql As String = Replace(FillingFormCode, "'", "''")
        Dim Monthstring As String = "", ChallanMonth As String = "", DDmonth As String = ""
        ' Maps the zero-based quarter to two month lists: ChallanMonth is the quarter's own months
        ' and DDmonth the months three earlier; e.g. quarter 1 gives " in(7,8,9)" and "
        ' in(4,5,6)". Any value outside 0 to 3 leaves both strings empty.
        Select Case FillingQuarter
            Case 0
                ChallanMonth = " in(4,5,6)"
                DDmonth = " in(1,2,3)"
            Case 1
                ChallanMonth = " in(7,8,9)"
                DDmonth = " in(4,5,6)"
            Case 2
                ChallanMonth = " in(10,11,12)"
                DDmonth = " in(7,8,9)"
            Case 3
                ChallanMonth = " in(1,2,3)"
                DDmonth = " in(10,11,12)"
        End Select


        Dim Challanfl As String = ""
        If Revisedfl = True Then
            Challanfl = "  and FlagRevised='true'"
        End If
        If financialyear >= 2026 Then

            ' Challans come from HeadEntryTaxDeposit2013 joined to ChallanSerial, so only challans
            ' with a serial entry are returned; Ch_Qtr is one-based, e.g. FillingQuarter 2 selects
            ' Ch_Qtr 3.
            Me.FillingChallan = ClsDLDataManager.getTable("Select HET.* from ChallanSerial src inner JOIN HeadEntryTaxDeposit2013 HET ON SRC.ChallnID = HET.Challanid Where HET.Orgid='" & orgidSql & "' and HET.finyear=" & financialyear & " and HET.formcode ='" & formCodeSql & "' and HET.Ch_Qtr= " & FillingQuarter + 1 & " Order By HET.Rowno", True, False)

            ' On a fresh instance the field is still Nothing here, so the transaction load always
            ' runs.
            If Me.FillingTransaction Is Nothing Then
                ' Receives the one-based quarter and the translated form code held in formcode.
                Me.FillingTransaction = ClsDLDataManager.GetTransactionsData(FillingOrgid, FillingQuarter + 1, financialyear, formcode, 2)
            End If


        ElseIf financialyear >= 2013 Then
            ' Same challan query as the 2026 band, for years 2013 to 2025.
            Me.FillingChallan = ClsDLDataManager.getTable("Select HET.* from ChallanSerial src inner JOIN HeadEntryTaxDeposit2013 HET ON SRC.ChallnID = HET.Challanid Where HET.Orgid='" & orgidSql & "' and HET.finyear=" & financialyear & " and HET.formcode ='" & formCodeSql & "' and HET.Ch_Qtr= " & FillingQuarter + 1 & " Order By HET.Rowno", True, False)

            If Me.FillingTransaction Is Nothing Then
                Me.FillingTransaction = ClsDLDataManager.GetTransactionsData(FillingOrgid, FillingQuarter + 1, financialyear, FillingFormCode, 2)
            End If
        Else
            ' Years before 2013 read the older HeadEntryTaxDeposit table with an explicit column
            ' list; RowNo is taken from ChallanSerial.SerialNumber, and the challan month is
            ' filtered by DDmonth, so quarter 0 matches months 1, 2 and 3.
            Me.FillingChallan = ClsDLDataManager.getTable("Select HET.Orgid, HET.Challanid,HET.CreatedBy,HET.CreatedOn,HET.LastUpdatedBy,HET.LastUpdatedOn,HET.RecState,HET.RecordType,HET.FinYear,HET.ChallanMonth,HET.SectionCode,HET.FormCode,HET.TaxDeductedAmount,HET.TaxActuallyDeposited,HET.IncomeTax,HET.Surcharge,HET.EducationCess,HET.SHEC,HET.Interest,HET.Others,HET.Penalty,HET.TotalAmount,HET.ChequeNo,HET.ChallanNo,HET.ChequeDate,HET.BSRCode,HET.AccountNo,HET.BankName,HET.BankAddress,HET.DateDeposit,HET.CheckEmployee,HET.Corrected,HET.Bookentryflag,HET.Companyflag,src.SerialNumber As RowNo,HET.FlagRevised,HET.Flagtype,HET.BookEntry,HET.ChallanKey,HET.Recpt24G,HET.DDoSeq,HET.ExtraCol,HET.Fvu_lineno,HET.FVu_ch_sequenceno,HET.Fvu_return_version,HET.ch_qtr,HET.challan_status_indic,HET.RecordFlag,HET.CHAmtFlag,HET.Interest1,HET.Others1,HET.TDSFileBookEntry,HET.FeeDep,HET.CHBulkUpdFlag from ChallanSerial src inner JOIN HeadEntryTaxDeposit HET ON SRC.ChallnID = HET.Challanid Where HET.Orgid='" & orgidSql & "' and HET.finyear=" & financialyear & " and HET.formcode ='" & formCodeSql & "' and HET.Challanmonth " & DDmonth & "Order By HET.Rowno", True, False)
            If Me.FillingTransaction Is Nothing Then
                    ' Transactions are limited to the challan ids picked by the same join and
                    ' month filter as the challan query above, so both tables describe the same
                    ' challans; rows are ordered by Reliefreturn.
                    Me.FillingTransaction = ClsDLDataManager.getTable(" Select * from DeducteeTransactions Where Orgid='" & orgidSql & "' and finyear=" & financialyear & " and formcode ='" & formCodeSql & "' and Challanid  in (Select HET.Challanid from ChallanSerial src inner JOIN HeadEntryTaxDeposit HET ON SRC.ChallnID = HET.Challanid Where HET.Orgid='" & orgidSql & "' and HET.finyear=" & financialyear & " and HET.formcode ='" & formCodeSql & "' and HET.Challanmonth " & DDmonth & " )  Order By Reliefreturn ", True, False)
            End If
        End If

        ' Only the last quarter of form 24Q carries salary data, so only this case loads the
        ' salary, pension and deduction detail tables.
        If FillingFormCode = "24Q" And FillingQuarter = 3 Then
            Dim salarydetailquery As String = ""
            ' Two selects with identical columns joined by UNION ALL: salary rows tagged IsSalary
            ' 1 and pension rows tagged 0, each only where fld1a is above zero.
            salarydetailquery = "select DM.Pan,Dm.DeducteeCode,DM.FirstName,DM.Gender,DM.DateOfBirth , "
            salarydetailquery += "ESD.[Orgid], ESD.[Empid], ESD.[Salaryid], ESD.[FinYear], ESD.[fld1a], ESD.[fld1b], ESD.[fld1c], ESD.[fld2], ESD.[fld4b], ESD.[fld4c], ESD.[fld6], ESD.[fld7], ESD.[fld8], ESD.[fld10], ESD.[fld11], ESD.[fld12], ESD.[surcharge], ESD.[Ecess], ESD.[fld13III], ESD.[fld15], ESD.[fld16], ESD.[fld17], ESD.[Createdby], ESD.[Createdon], ESD.[LastUpdatedby], ESD.[LastUpdatedon], ESD.[SHEC], ESD.[FLD16EDIT], ESD.[SalaryKey], ESD.[RowNo], ESD.[sd_Fvu_lineno], ESD.[sd_fvu_sdno], ESD.[sd_status], ESD.[sd_record_status], ESD.[Allowance], ESD.[CapVI], ESD.[OTH], ESD.[RecordFlag], ESD.[PanUpdateFlag], ESD.[PanCountUpdate], ESD.[Rebate87A], ESD.[fld6II], ESD.[PrvEmpAmt], ESD.[TotTaxDed], ESD.[PrvTaxDed], ESD.[PanFur], ESD.[FVUMode], ESD.[fld337A], ESD.[HPIncome], ESD.[OtherSource1922B], ESD.[IsStandardDeduction], ESD.[Fld388A], ESD.[regime115BAC], "

            salarydetailquery += "DM.PanRefNumber as PanRefNo, "

            ' A missing joining date or one stored as 1 January 1900 is replaced by 1 April of the
            ' financial year; a missing retirement date by 31 March of the next year, e.g. for
            ' 2024 they become 01/April/2024 and 31/March/2025.
            salarydetailquery += " iif(DM.DateofJoining Is Null OR DM.DateofJoining = ('01/January/1900'),'01/April/" & financialyear & "' ,DM.DateofJoining) as DateofJoining, "
            salarydetailquery += " iif(DM.RetirementDate Is Null OR DM.RetirementDate = ('01/January/1900'),'31/March/" & financialyear + 1 & "' ,DM.RetirementDate) as RetirementDate ,DM.[RecState], 1 AS IsSalary"
            salarydetailquery += " from  EmployeeSalaryDetails  ESD inner join DeducteeMaster DM on DM.DeducteeID=ESD.Empid   "
            ' The fragment returned by GetDeActiveUserQuery is written against DeducteeID, so that
            ' name is rewritten to ESD.Empid to refer to the joined salary table.
            salarydetailquery += " where ESD.fld1a > 0 and ESD.finYear=" & financialyear & " and ESD.Orgid='" & orgidSql & "'" & ModCommon.GetDeActiveUserQuery(FillingOrganizationObject.OrgID, financialyearFilling).Replace("DeducteeID", "ESD.Empid")

            salarydetailquery += " UNION ALL "

            salarydetailquery += " select DM.Pan,Dm.DeducteeCode,DM.FirstName,DM.Gender,DM.DateOfBirth , "
            salarydetailquery += "ESD.[Orgid], ESD.[Empid], ESD.[Salaryid], ESD.[FinYear], ESD.[fld1a], ESD.[fld1b], ESD.[fld1c], ESD.[fld2], ESD.[fld4b], ESD.[fld4c], ESD.[fld6], ESD.[fld7], ESD.[fld8], ESD.[fld10], ESD.[fld11], ESD.[fld12], ESD.[surcharge], ESD.[Ecess], ESD.[fld13III], ESD.[fld15], ESD.[fld16], ESD.[fld17], ESD.[Createdby], ESD.[Createdon], ESD.[LastUpdatedby], ESD.[LastUpdatedon], ESD.[SHEC], ESD.[FLD16EDIT], ESD.[SalaryKey], ESD.[RowNo], ESD.[sd_Fvu_lineno], ESD.[sd_fvu_sdno], ESD.[sd_status], ESD.[sd_record_status], ESD.[Allowance], ESD.[CapVI], ESD.[OTH], ESD.[RecordFlag], ESD.[PanUpdateFlag], ESD.[PanCountUpdate], ESD.[Rebate87A], ESD.[fld6II], ESD.[PrvEmpAmt], ESD.[TotTaxDed], ESD.[PrvTaxDed], ESD.[PanFur], ESD.[FVUMode], ESD.[fld337A], ESD.[HPIncome], ESD.[OtherSource1922B], ESD.[IsStandardDeduction], ESD.[Fld388A], ESD.[regime115BAC], "

            salarydetailquery += "DM.PanRefNumber as PanRefNo, "
            salarydetailquery += " iif(DM.DateofJoining Is Null OR DM.DateofJoining = ('01/January/1900'),'01/April/" & financialyear & "' ,DM.DateofJoining) as DateofJoining, "
            salarydetailquery += " iif(DM.RetirementDate Is Null OR DM.RetirementDate = ('01/January/1900'),'31/March/" & financialyear + 1 & "' ,DM.RetirementDate) as RetirementDate ,DM.[RecState], 0 AS IsSalary"
            salarydetailquery += " from  EmployeePensionDetails  ESD inner join DeducteeMaster DM on DM.DeducteeID=ESD.Empid   "
            salarydetailquery += " where ESD.fld1a > 0 and ESD.finYear=" & financialyear & " and ESD.Orgid='" & orgidSql & "'" & ModCommon.GetDeActiveUserQuery(FillingOrganizationObject.OrgID, financialyearFilling).Replace("DeducteeID", "ESD.Empid")

            Me.fillingSalaryDetails = ClsDLDataManager.getTable(salarydetailquery, True, False)
            Dim Salaryquery As String

            ' Columns of the query result are made writable first so the loop below can overwrite
            ' Ecess.
            For Each column As DataColumn In fillingSalaryDetails.Columns
                column.ReadOnly = False
            Next


            If Me.fillingSalaryDetails.Rows.Count > 0 Then
                ' Folds SHEC into Ecess for each row, e.g. Ecess 1200 and SHEC 600 leave Ecess
                ' 1800. Both columns must hold numbers in every row, since CDbl cannot convert a
                ' null.
                For i As Integer = 0 To Me.fillingSalaryDetails.Rows.Count - 1
                    Me.fillingSalaryDetails.Rows(i).Item("Ecess") = CDbl(Me.fillingSalaryDetails.Rows(i).Item("Ecess")) + CDbl(Me.fillingSalaryDetails.Rows(i).Item("shec"))
                Next
            End If

            ' Years after 2017 return Chapter VI-A totals per salary id, one row per section or
            ' description, with Order1 fixing their order in the output.
            If financialyear > 2017 Then

                Dim grossAmt As String = String.Empty
                ' Order1 values: the 80CCG description 0, remaining Others or excluding-80CCD(2)
                ' sections 1, 80C 2, 80CCC 3, 80CCD(1) 4, the named descriptions 5 to 12 and any
                ' other listed description such as 80TTB 13; e.g. an employee with 80D and 80C
                ' gets the 80C row (2) before the 80D row (7).
                grossAmt = "Select A.Salaryid as Salid ,A.DeductibleAmt1 As DeductibleAmtSec, A.[section1] As Sec , A.Order1 ,A.GrossAmt1 As GrossAmtSec,A.QualifyingAmt1 As QualifyingAmtSec From ("

                grossAmt += "select Salaryid,SUM(DeductibleAmt) AS DeductibleAmt1, [Description] As [Section1] , 0 as Order1 ,SUM(GrossAmt) AS GrossAmt1,SUM(QualifyingAmt) AS QualifyingAmt1 "
                grossAmt += "from EmployeeChapVIADetails where DeductibleAmt > 0 AND [Section]='Others' "
                grossAmt += "AND [Description] = 'Deduction under section 80CCG' Group by [Salaryid],[Description] "
                grossAmt += "Union All "
                grossAmt += "select Salaryid,SUM(DeductibleAmt) AS DeductibleAmt1,[section] AS [Section1] , IIF([Section]='80C',2,IIF([Section]='80CCC',3,4)) as Order1 ,SUM(GrossAmt) AS GrossAmt1,SUM(QualifyingAmt) AS QualifyingAmt1 "
                grossAmt += "from EmployeeChapVIADetails where  DeductibleAmt > 0 AND [Section] in ('80C','80CCC','80CCD(1)') Group by [Salaryid], [Section] "
                grossAmt += "Union All "

                grossAmt += "select Salaryid,SUM(DeductibleAmt) AS DeductibleAmt1, [Description] As [Section1], "
                grossAmt += "IIF([Description]='Deduction under section 80CCD(1B)',5,"
                grossAmt += "IIF([Description]='Any other including 80CCD(2) [Employer''s cont. to NPS]',6,"
                grossAmt += "IIF([Description]='Deduction under section 80D',7,"
                grossAmt += "IIF([Description]='Deduction under section 80E',8,"
                grossAmt += "IIF([Description]='Deduction under section 80G',9,"
                grossAmt += "IIF([Description]='Deduction under section 80TTA',10,"
                grossAmt += "IIF([Description]='Deduction under section 80CCH (Agnipath Scheme)',11,"
                grossAmt += "IIF([Description]='Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)',12,13)"
                grossAmt += "))))))) as Order1, SUM(GrossAmt) AS GrossAmt1,SUM(QualifyingAmt) AS QualifyingAmt1 "
                grossAmt += "from EmployeeChapVIADetails where DeductibleAmt > 0 "
                grossAmt += "AND [Description] in ('Deduction under section 80CCH (Agnipath Scheme)', 'Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)','Any other including 80CCD(2) [Employer''s cont. to NPS]','Deduction under section 80CCD(1B)','Deduction under section 80D','Deduction under section 80E','Deduction under section 80G','Deduction under section 80TTA','Deduction under section 80TTB') Group by Salaryid,Description "
                grossAmt += "Union All "

                ' Catch-all branch: descriptions already handled by the branches above, and empty
                ' descriptions, are excluded here so no amount is counted twice.
                grossAmt += "select Salaryid,SUM(DeductibleAmt) AS DeductibleAmt1, [Section] As [Section1], 1 as Order1 ,SUM(GrossAmt) AS GrossAmt1,SUM(QualifyingAmt) AS QualifyingAmt1 "
                grossAmt += "from EmployeeChapVIADetails where DeductibleAmt > 0 AND ([Section]='Others' OR [Section]='Any other excluding 80CCD(2) [Employer''s cont. to NPS]') "
                grossAmt += "AND [Description] not in ('Deduction under section 80CCH (Agnipath Scheme)', 'Deduction under section 80CCH(1) (Agnipath Scheme by Central Government)','Deduction under section 80CCF','Deduction under section 80CCG','Any other including 80CCD(2) [Employer''s cont. to NPS]','Deduction under section 80CCD(1B)','Deduction under section 80D','Deduction under section 80E','Deduction under section 80G','Deduction under section 80TTA','Deduction under section 80TTB','') Group by [Salaryid],[Section] "

                grossAmt += ") A Order by A.Salaryid,A.Order1 "

                Me.ChapviaDetails = ClsDLDataManager.ReturnDT(grossAmt)
            Else
                ' Years up to 2017 group by salary id and section with a row count, leaving out
                ' 80CCF and 80CCG, which are loaded separately just below.
                Me.ChapviaDetails = ClsDLDataManager.ReturnDT("select count( rowid) as fld339count,Salaryid as Salid,sum (DeductibleAmt) as DeductibleAmtSec,[section] as Sec from EmployeeChapVIADetails where DeductibleAmt > 0 AND [Description] not in ('Deduction under section 80CCF','Deduction under section 80CCG')  GROUP BY SALARYID ,[Section] ")
            End If

            ' 80CCF and 80CCG rows are kept in their own tables for every year, with the same
            ' column aliases as the pre-2018 Chapter VI-A query plus the description.
            ChapviaCCFDetails = ClsDLDataManager.ReturnDT("select count( rowid) as fld339count,Salaryid as Salid,sum (DeductibleAmt) as DeductibleAmtSec,[section] as Sec,[Description] as detail from EmployeeChapVIADetails where DeductibleAmt > 0 and [Description]='Deduction under section 80CCF'  GROUP BY SALARYID ,[Section],[Description]  ")
            ChapviaCCGDetails = ClsDLDataManager.ReturnDT("select count( rowid) as fld339count,Salaryid as Salid,sum (DeductibleAmt) as DeductibleAmtSec,[section] as Sec,[Description] as detail from EmployeeChapVIADetails where DeductibleAmt > 0 and [Description]='Deduction under section 80CCG'  GROUP BY SALARYID ,[Section],[Description]  ")
            Salaryquery = ""
            ' Landlord, lender and superannuation rows are loaded for the whole organization and
            ' year, keyed by Salaryid so they can be matched to salary rows.
            Salaryquery = "Select [OrgId],[Salaryid],[Rowid],[FinYear],[LandLordName],[LandLordPAN] from EmployeeHRAWithLandLordPAN "
            Salaryquery += " where Orgid='" & orgidSql & "' and finyear=" & financialyear & "  order by OrgId"
            Me.fillingSalaryLandlord = ClsDLDataManager.ReturnDT(Salaryquery)

            Salaryquery = "Select [OrgId],[Salaryid],[Rowid],[FinYear],[LenderName],[LenderPAN] from EmployeeHousePropertyLenderPAN "
            Salaryquery += " where Orgid='" & orgidSql & "' and finyear=" & financialyear & "  order by OrgId"
            Me.fillingSalaryLender = ClsDLDataManager.ReturnDT(Salaryquery)

            Salaryquery = "Select [OrgId],[Salaryid],[Rowid],[FinYear],[NameSuperannuationFund],[Datefrom], [DateTo], [AmtPrincipalSuper], [AvgRateTaxProceedingThreeYrs], [AmtDeductionSuper], [GrossTotIncome] from EmployeeSuperAnnuationAdditional "
            Salaryquery += " where Orgid='" & orgidSql & "' and finyear=" & financialyear & "  order by OrgId"
            Me.fillingSuperannuation = ClsDLDataManager.ReturnDT(Salaryquery)


            Salaryquery = String.Empty
            ' Every allowance row for the organization and year, with all columns.
            Salaryquery = "Select * from EmployeeAllowances Where Orgid='" & orgidSql & "'  and finyear=" & financialyear & " "

            ExemptSectionAllowDetails = ClsDLDataManager.ReturnDT(Salaryquery)

        End If
    End Sub

    'While serializing the data for the filling we created 2 classes. One for the filling the data and the Constr and BranchID as the parameter. 

    Public Sub New(ByVal FillingOrgid As String, ByVal financialyear As Integer, ByVal FillingQuarter As Integer, ByVal FillingFormCode As String, ByVal COnstr As String, ByVal BranchID As String, Optional ByVal Revisedfl As Boolean = False)

        ' This constructor repoints ClsDLDataManager's shared connection at COnstr before any
        ' query and builds the organization with BranchID instead of the False flag used by the
        ' first constructor.
        Me.Quarterfilling = FillingQuarter
        Me.financialyearFilling = financialyear
        Me.formCodeFilling = FillingFormCode


        ' Both assignments are shared, so they also change the connection used by every later
        ' ClsDLDataManager call elsewhere, not just this instance's; they must precede the
        ' organization load below, which reads through it.
        ClsDLDataManager.filepath = COnstr
        ClsDLDataManager.conn = New OleDb.OleDbConnection(COnstr)

        Me.FillingOrganizationObject = New ClsDLOrganization(FillingOrgid, BranchID)
        Dim orgidSql As String = Replace(FillingOrgid, "'", "''")
        Dim formCodeSql As String = Replace(FillingFormCode, "'", "''")

        Dim Monthstring As String = "", ChallanMonth As String = "", DDmonth As String = ""
        Select Case FillingQuarter
            Case 0
                ChallanMonth = " in(4,5,6)"
                DDmonth = " in(1,2,3)"
            Case 1
                ChallanMonth = " in(7,8,9)"
                DDmonth = " in(4,5,6)"
            Case 2
                ChallanMonth = " in(10,11,12)"
                DDmonth = " in(7,8,9)"
            Case 3
                ChallanMonth = " in(1,2,3)"
                DDmonth = " in(10,11,12)"
        End Select


        Dim Challanfl As String = ""
        If Revisedfl = True Then
            Challanfl = "  and FlagRevised='true'"
        End If
        If financialyear >= 2013 Then

            ' Challans come from ChallanDeposit with SectionCode computed by the database function
            ' getsectionvalueFromCode; for 24Q, Sec is limited to '92A' and '92B', otherwise to
            ' the sectioncode1 values listed for the form in Forms_SectionCode.
            Me.FillingChallan = ClsDLDataManager.getTable("Select *,[dbo].[getsectionvalueFromCode](SEC,'" & formCodeSql & "') as SectionCode from ChallanDeposit Where Orgid='" & orgidSql & "' and finyear=" & financialyear & " and Ch_qtr = " & FillingQuarter + 1 & If(FillingFormCode = "24Q", " and Sec in ('92A','92B')",
                " and Sec in (select sectioncode1 from Forms_SectionCode where Formno ='" & formCodeSql & "')"), True, False)

            ' For 24Q the transaction filter also accepts '92C', unlike the challan filter; other
            ' forms match SectionCode against the Value column of Forms_SectionCode.
            Me.FillingTransaction = ClsDLDataManager.getTable("Select * from DeducteeTransactions2013 Where Orgid='" & orgidSql & "' and finyear=" & financialyear & " and DDQtr = " & FillingQuarter + 1 &
                If(FillingFormCode = "24Q", " and SectionCode in ('92A','92B','92C')",
                " and Sectioncode in (select Value from Forms_SectionCode where Formno ='" & formCodeSql & "')"), True, False)

        Else
            ' Before 2013 challans are filtered by DDmonth, while the matching transactions below
            ' are filtered by the month of DateAmountPaid against ChallanMonth, the quarter's own
            ' months.
            Me.FillingChallan = ClsDLDataManager.getTable("Select *,[dbo].[getsectionvalueFromCode](SEC,'" & formCodeSql & "') as SectionCode from ChallanDeposit Where Orgid='" & orgidSql & "' and finyear=" & financialyear & " and Challanmonth " & DDmonth &
                If(FillingFormCode = "24Q", " and Sec in ('92A','92B')",
                " and Sec in (select sectioncode1 from Forms_SectionCode where Formno ='" & formCodeSql & "')"), True, False)

            Me.FillingTransaction = ClsDLDataManager.getTable("Select * from DeducteeTransactions Where Orgid='" & orgidSql & "' and finyear=" & financialyear & " and month(DateAmountPaid) " & ChallanMonth &
                 If(FillingFormCode = "24Q", " and SectionCode in ('92A','92B')",
                " and Sectioncode in (select Value from Forms_SectionCode where Formno ='" & formCodeSql & "')"), True, False)

        End If

        If FillingFormCode = "24Q" And FillingQuarter = 3 Then
            Dim ds As New DataSet
            ' The stored procedure receives the organization and financial year plus one, e.g.
            ' 2023 is passed as 2024.
            Dim da As New OleDb.OleDbDataAdapter(" exec EmployeeSalaryDetail1 '" & orgidSql & "'," & financialyear + 1, ClsDLDataManager.conn)
            da.Fill(ds)

            ' Result sets are taken by position, so the procedure must return salary details,
            ' Chapter VI-A, 80CCF and 80CCG in that order; fewer than four sets makes these
            ' lookups throw.
            fillingSalaryDetails = ds.Tables(0)
            ChapviaDetails = ds.Tables(1)
            ChapviaCCFDetails = ds.Tables(2)
            ChapviaCCGDetails = ds.Tables(3)

        End If

    End Sub

    ''' <summary>
    ''' Loads no challan, transaction or salary tables, which stay Nothing; it only records the
    ''' period and form and builds the organization, using the current connection when Constr is
    ''' empty or first repointing the shared connection at Constr.
    ''' </summary>
    Public Sub New(ByVal FillingOrgid As String, ByVal financialyear As Integer, ByVal FillingQuarter As Integer, ByVal FillingFormCode As String, ByVal OrgFlag As String, ByVal ChallanFlag As String, ByVal DeducteeFlag As String, ByVal salaryflag As String, Optional ByVal Constr As String = "", Optional ByVal BranchID As String = "")

        Me.Quarterfilling = FillingQuarter
        Me.financialyearFilling = financialyear
        Me.formCodeFilling = FillingFormCode
        If Constr = "" Then
            Me.FillingOrganizationObject = New ClsDLOrganization(FillingOrgid, False)
        Else
            ClsDLDataManager.filepath = Constr
            ClsDLDataManager.conn = New OleDb.OleDbConnection(Constr)

            Me.FillingOrganizationObject = New ClsDLOrganization(FillingOrgid, BranchID)
        End If

    End Sub

    ''' <summary>
    ''' Sums PaymentAmount over FillingTransaction; a null becomes an empty string and Val turns it
    ''' into 0, so rows "100", null and "250.5" give 350.5. Any exception, including
    ''' FillingTransaction being Nothing, is logged and the sum reached so far is returned.
    ''' </summary>
    Public ReadOnly Property TotalPaymentAmount() As Double
        Get
            Dim dblAmount As Double
            Try
                dblAmount = 0
                For i As Integer = 0 To Me.FillingTransaction.Rows.Count - 1
                    dblAmount = dblAmount + Val(Convert.ToString(Me.FillingTransaction.Rows(i).Item("PaymentAmount")))
                Next
            Catch ex As Exception
                clsloggerDAL.getErrorMsg(ex)
            End Try
            Return dblAmount
        End Get
    End Property

End Class
