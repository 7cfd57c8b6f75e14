' Builds a read-only summary of the pending correction for the current organization, financial
' year, form code and revised quarter, shown before the correction file is generated. On load it
' runs several queries against the revised tables and counts rows by record flag into the form's
' string fields. It then shows one tab for each result set that has rows. LoadGridDetails fills
' the fixed summary grid from those fields plus totals read from the submitted tables, so it has
' to run after the counts are set. OK sets the shared continue flag and hands off to the owning
' form, Close clears that flag, and the export button copies the summary grid and one or all tabs
' into a workbook through COM automation.
Option Compare Text

Imports DataAccessLayer

Public Class FrmCurrectionSummary
    Dim dt As New DataTable
    ''' <summary>
    ''' Owning correction form. It must be assigned before this form loads, because Load reads its
    ''' InvalidFile flag and the OK button calls its generatefilenew.
    ''' </summary>
    Public iFrm As frmRevisedM
    ''' <summary>
    ''' Value shown against 'Correction in organization details'. It stays "NO" unless the
    ''' organization query returns rows, in which case Load sets it to "Yes".
    ''' </summary>
    Dim sOrgUp As String = "NO"
    ''' <summary>
    ''' Number of PAN-update rows found by Load, held as text for the summary grid. The same number
    ''' is also copied into the shared sPanUpdateCount.
    ''' </summary>
    Dim sRevisedPanupdate As String
    ''' <summary>
    ''' Count of revised challan rows flagged 'U', stored as text and shown against 'Total challan
    ''' update'.
    ''' </summary>
    Dim sRevisedChallan As String = ""
    Dim sRevisedChallanDeductee As String = ""
    ''' <summary>
    ''' Count of revised challan rows flagged 'A', shown against 'Total new challan added'.
    ''' </summary>
    Dim sRevisedChallanAdd As String = ""
    ''' <summary>
    ''' Count of deductee transaction rows whose computed Record Flag is 'A', shown as 'Total new
    ''' deductee added'.
    ''' </summary>
    Dim sRevisedChallanAddDeductee As String = ""
    ''' <summary>
    ''' Counts of transaction rows flagged 'U' and 'D' respectively, shown as 'Total deductee
    ''' updated' and 'Total deductee deleted'.
    ''' </summary>
    Dim sRevisedChallanUpdateDeductee = ""
    Dim sRevisedChallanDeleteDeductee = ""

    Private Sub FrmCurrectionSummary_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    End Sub

    ''' <summary>
    ''' Runs up to five queries filtered by My.Settings.gCurrentOrgID, gCurrentFinyear,
    ''' StrCmbFormCode and RevisedQtr. It records the flag counts in the form's fields, binds each
    ''' non-empty result to its grid and shows only those tabs. It then fills the summary grid and
    ''' sizes every grid's columns.
    ''' </summary>
    Private Sub FrmCurrectionSummary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With On Error Resume Next, a failing statement is skipped and loading carries on. A
        ' query that fails therefore leaves its table as the empty one created below.
        On Error Resume Next
        ChangeBackGroundImage(Me)

        ChangeBackGroundImage(Me)

        ' Holds a code for each result set that returned rows, added in the fixed order C1, C5,
        ' C2, C3, C4. The tab loop below re-adds tabs in this order, so the list also decides the
        ' tab order.
        Dim arrCoolection As New ArrayList
        Dim sSelQuery As String = ""

        ' These start as empty tables so the Rows.Count checks below see zero when a query is
        ' skipped or fails. dt5 in particular is only queried for form 24Q in quarter 4.
        Dim dt As New DataTable
        Dim dt2 As New DataTable
        Dim dt3 As New DataTable
        Dim dt4 As New DataTable
        Dim dt5 As New DataTable

        '---------------------Check Organization
        sSelQuery = ""

        ' Joins the organization, authorised person and TDS detail rows on org ID. The person and
        ' TDS rows must also match the master's year, quarter and record flag. Only rows flagged
        ' 'U' for the current year and RevisedQtr are returned, so any row here means the
        ' organization details carry a correction.
        sSelQuery += " Select OMR.OrgName as [Org Name],OMR.OrgType,OMR.FlatNo,OMR.Premises,OMR.PostOffice as [Org Post office],OMR.Area as [Org Area], "
        sSelQuery += " OMR.City as [Org City],OMR.State as [Org State Code] ,OMR.Pincode as [Org Pincode],OMR.EmailId as [Org Email Id],"
        sSelQuery += " OMR.PAOCode,OMR.DDOCode, OMR.MinistryName as [Ministry Code],OMR.MinistryNameOther as [Ministry Name Other], "
        sSelQuery += " OMR.PAORegistrationNo as [PAO Registration No],OMR.DDORegistrationNo as [DDO Registration No],OMR.CitAddrress ,"
        sSelQuery += " OMR.CitCity,OMR.CitPinCode, OMR.EmailId as [Email Id], "
        '----------------Authorised person
        sSelQuery += " OPR.NameSignatory as [Name Signatory] ,OPR.ResponPerson as [Respon Person] ,OPR.PRDesignation as [Designation] , "
        sSelQuery += " OPR.PRFlatNo as [Auth Flat No] ,OPR.PRPremises as [Auth Premises] ,OPR.PRRoad as [Auth Road] ,"
        sSelQuery += " OPR.PRArea as [Auth Area] ,OPR.PRCity as [Auth City],"
        sSelQuery += " OPR.PRState as [Auth State Code] , OPR.PRPin as [Auth PinCode], OPR.PRFatherName as [Auth Father Name], "
        sSelQuery += " OPR.PRPhone as [Auth Phone], OPR.PRFax as [Auth Fax],OPR.PREmail as [Auth Email ID],OPR.PRStdCOde as [Auth StdCOde], "
        sSelQuery += " OPR.prmobileno as [Auth Mobile No],"
        '------------Org TDS detail
        sSelQuery += " TR.Pan as [Org Pan No],TR.STDCode as [Org STDCode],TR.PhNo as [Org Phone No] , "
        ' The two change flags are turned from 0 or non-zero into the text 'False' or 'True' so
        ' the grid shows words instead of numbers.
        sSelQuery += " iif(TR.ChanAddResPerson=0,'False','True') as  [Changed Address Respons Person] ,iif(TR.ChangedAddLastRet=0,'False','True') as  [Changed Address Last Return], OPR.PRPan "
        sSelQuery += " from OrganizationMasterRevised OMR , OrgAuthorisedPersonsRevised OPR, OrgTDSDetailRevised TR "
        sSelQuery += " where TR.orgid=OMR.OrgID and OPR.orgid=OMR.OrgID and OPR.Finyear=OMR.Finyear and OPR.Quarter=OMR.Quarter and OPR.Recordflag=OMR.RecordFlag"
        sSelQuery += " and TR.Finyear=OMR.Finyear and TR.Quarter=OMR.Quarter and TR.Recordflag=OMR.RecordFlag " & _
                        " And OMR.orgid= '" & My.Settings.gCurrentOrgID.ToString() & "' and OMR.RecordFlag='U' And OMR.Finyear=" & gCurrentFinyear & " and OMR.Quarter=" & RevisedQtr & ""

        ' The result drives tab 1 (code C1) and makes sOrgUp "Yes" when it has any rows.
        dt = ClsDLDataManager.getTable(sSelQuery, True, False)

        '------------------------------Check Salary Details
        sSelQuery = ""
        ' For form 24Q in quarter 4, the PAN-update list also takes salary detail rows flagged
        ' 'PU', combined by UNION, which drops duplicate rows. Other form and quarter combinations
        ' use only the transaction half. Both branches return the same five columns, so the PAN
        ' grid layout does not change.
        If StrCmbFormCode = "24Q" And RevisedQtr = 4 Then
            sSelQuery = " Select Z.[Record Flag] , Z.[Challan No / SD Record No] , Z.[Line No], Z.[Name], Z.[Correction Pan] "
            sSelQuery += " from ("
            sSelQuery += " SELECT  DeducteeMasterRevised.RecordFlag as [Record Flag] ,"
            sSelQuery += " HeadEntryTaxDepositRevised.FVu_ch_sequenceno as [Challan No / SD Record No] ,"
            sSelQuery += " DT.DD_FVU_DD_Sequenceno as [Line No], DT.DDNameT as [Name], DT.PanNoRv  as [Correction Pan] "
            sSelQuery += " FROM ((DeducteeTransactionsRevised AS DT "
            sSelQuery += " INNER JOIN ChallanTranSerialRevised AS cts ON DT.Transactionid = cts.TransactionID ) "
            sSelQuery += " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID ) "
            sSelQuery += " INNER JOIN HeadEntryTaxDepositRevised ON DT.Challanid = HeadEntryTaxDepositRevised.Challanid "
            sSelQuery += " where HeadEntryTaxDepositRevised.CH_Qtr = " & RevisedQtr & " "
            ' Only transactions marked 'PU' and not flagged 'D' are listed, which means deleted
            ' transactions never count as PAN updates.
            sSelQuery += " and DT.Orgid = '" & My.Settings.gCurrentOrgID.ToString() & "' and DT.RecordFlag<>'D' and DT.PanUpdateFlag = 'PU' "
            sSelQuery += " and DeducteeMasterRevised.Quarter=" & RevisedQtr & " "
            sSelQuery += " and HeadEntryTaxDepositRevised.Orgid = '" & My.Settings.gCurrentOrgID.ToString() & "' "
            sSelQuery += " and DT.Finyear = " & gCurrentFinyear & " "
            sSelQuery += " and DT.FormCode = '" & StrCmbFormCode & "' and DeducteeMasterRevised.Quarter=" & RevisedQtr & " "
            sSelQuery += " union"
            ' Salary rows have no challan sequence. Their SD record number and line number fill
            ' the challan and line columns instead, so the two halves line up for the UNION.
            sSelQuery += " SELECT DeducteeMasterRevised.RecordFlag as [Record Flag] ,DT.sd_fvu_sdno as [Challan No / SD Record No] , "
            sSelQuery += " DT.sd_Fvu_lineno as [Line No], DeducteeMasterRevised.FirstName as [Name], DT.PanNoRv  as [Correction Pan] "
            sSelQuery += " FROM DeducteeMasterRevised "
            sSelQuery += " INNER JOIN  EmployeesalaryDetailsRevised AS DT ON DT.empid = DeducteeMasterRevised.DeducteeID  "
            sSelQuery += " where  DT.Orgid = '" & My.Settings.gCurrentOrgID.ToString() & "' "
            sSelQuery += " and DT.Finyear = " & gCurrentFinyear & "  and DT.PanUpdateFlag = 'PU'  "
            sSelQuery += " and DeducteeMasterRevised.Quarter=" & RevisedQtr & " "
            ' The combined rows are sorted by the shared challan or SD number column.
            sSelQuery += " ) Z ORDER BY Z.[Challan No / SD Record No] "
        Else
            sSelQuery = ""

            ' This is the same transaction query as the 24Q quarter-4 branch, without the salary
            ' half and without the extra DeducteeMasterRevised quarter filters.
            sSelQuery = " Select Z.[Record Flag] , Z.[Challan No / SD Record No] , Z.[Line No], Z.[Name], Z.[Correction Pan] "
            sSelQuery += " from ("
            sSelQuery += " SELECT  DeducteeMasterRevised.RecordFlag as [Record Flag] ,"
            sSelQuery += " HeadEntryTaxDepositRevised.FVu_ch_sequenceno as [Challan No / SD Record No] ,"
            sSelQuery += " DT.DD_FVU_DD_Sequenceno as [Line No], DT.DDNameT as [Name], DT.PanNoRv  as [Correction Pan] "
            sSelQuery += " FROM ((DeducteeTransactionsRevised AS DT "
            sSelQuery += " INNER JOIN ChallanTranSerialRevised AS cts ON DT.Transactionid = cts.TransactionID ) "
            sSelQuery += " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID ) "
            sSelQuery += " INNER JOIN HeadEntryTaxDepositRevised ON DT.Challanid = HeadEntryTaxDepositRevised.Challanid "
            sSelQuery += " where HeadEntryTaxDepositRevised.CH_Qtr = " & RevisedQtr & " "
            sSelQuery += " and DT.Orgid = '" & My.Settings.gCurrentOrgID.ToString() & "' and DT.RecordFlag<>'D' and DT.PanUpdateFlag = 'PU' "
            sSelQuery += " and HeadEntryTaxDepositRevised.Orgid = '" & My.Settings.gCurrentOrgID.ToString() & "' "
            sSelQuery += " and DT.Finyear = " & gCurrentFinyear & " "
            sSelQuery += " and DT.FormCode = '" & StrCmbFormCode & "'  "
            sSelQuery += " ) Z ORDER BY Z.[Challan No / SD Record No] "
        End If

        ' The row count becomes the summary value for 'Total no. of pan updated' and also the
        ' shared sPanUpdateCount. The C5 case below sets both again from the same table, giving
        ' the same number.
        dt2 = ClsDLDataManager.getTable(sSelQuery, True, False)
        sRevisedPanupdate = dt2.Rows.Count
        sPanUpdateCount = CInt(sRevisedPanupdate)
        '----------------------------------------challan details
        sSelQuery = ""

        ' Lists revised challans for this org, form, quarter and year, leaving out rows flagged
        ' 'O', ordered by serial number. The outer Select * wrapper is what allows ordering by the
        ' alias [Serial Number].
        sSelQuery = "Select * From ("
        sSelQuery += " SELECT  het.Recordflag  as [Record Flag] , ChallanSerialRevised.SerialNumber as [Serial Number], "
        sSelQuery += " het.SectionCode as [Section Code],"
        sSelQuery += " Het.ChequeNo as [Cheque No], het.ChallanNo AS [Challan No], "
        sSelQuery += " het.BSRCode AS [BSR Code], het.DateDeposit AS [Date of Deposit],het.BookEntry as [Book Entry],"
        sSelQuery += " het.TaxActuallyDeposited AS [Tax Actual Deposited] ,"
        sSelQuery += " het.IncomeTax AS [Income Tax], "
        ' Education cess and SHEC are added and rounded to whole units as one column. For example,
        ' 10.4 + 5.3 = 15.7 is shown as 16.
        sSelQuery += " het.Surcharge, Round((het.EducationCess + het.SHEC),0) as [EducationCess + SHEC], het.Interest, het.Others,  "
        sSelQuery += " het.TotalAmount  as [Total Amount], isnull(het.Interest1,0) as [Interest(Allocated)], "
        sSelQuery += " isnull(het.Others1,0) as [Others(Allocated)] FROM "
        sSelQuery += " (OrganizationMaster AS org INNER JOIN headentrytaxdepositRevised AS het ON org.OrgId = het.Orgid) "
        sSelQuery += " INNER JOIN ChallanSerialRevised ON het.Challanid = ChallanSerialRevised.ChallnID "
        sSelQuery += " where het.orgid = '" & My.Settings.gCurrentOrgID.ToString() & "' and het.FormCode = '" & StrCmbFormCode & "' "
        sSelQuery += " and het.CH_Qtr = " & RevisedQtr & " and het.FinYear = " & gCurrentFinyear & "   and het.RecordFlag <> 'O' "
        sSelQuery += " ) A order by [Serial Number] "

        ' The challan tab (code C2) shows this table, and the two counts below come from its
        ' Record Flag column.
        dt3 = ClsDLDataManager.getTable(sSelQuery, True, False)
        '-------------------Revised or added challan detail
        Dim drr As DataRow()
        sRevisedChallan = ""
        ' The counts use DataTable.Select on the loaded rows, so they match exactly what the
        ' challan tab shows. For example, flags U, A, U give "2" updates and "1" addition.
        drr = dt3.Select("[Record Flag]='U'")
        sRevisedChallan = drr.Length
        sRevisedChallanAdd = ""
        drr = dt3.Select("[Record Flag]='A'")
        sRevisedChallanAdd = drr.Length
        '---------------------------------------Deductee Transaction Details
        dt4 = Nothing

        sSelQuery = ""

        ' Distinct applies to Transactionid plus every subquery column. Transactionid is placed
        ' first in the result, which is why the transaction grid hides column 0 and formats
        ' columns 7 to 14 by position.
        sSelQuery = " Select Distinct Transactionid ,* from ("
        sSelQuery += " SELECT "
        ' Record Flag falls back to the deductee master's flag when the transaction's own flag is
        ' null or empty. Challan No falls back to the challan's rowno when the transaction's
        ' challan sequence is 0.
        sSelQuery += " iif(isnull(DT.RecordFlag,'')='', DM.RecordFlag, DT.RecordFlag) as [Record Flag],"
        sSelQuery += " iif(DT.DD_FVU_ch_Sequenceno=0,HeadEntryTaxDepositRevised.rowno, DT.DD_FVU_ch_Sequenceno) as [Challan No],"

        sSelQuery += " DT.DD_FVU_DD_Sequenceno as [DD Record No], "
        sSelQuery += " DT.DDNameT as [Name],  "
        sSelQuery += " DM.PAN,  "
        sSelQuery += " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS,"
        sSelQuery += " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
        sSelQuery += " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
        sSelQuery += " DT.TOrgRate AS Rate,DT.ReasonforNonDeduction AS [Reason for Lower], "
        sSelQuery += " DT.bookentry as [Book Entry],  DT.DDTypeT as DeducteeType , DT.DateAmountPaid AS [Date of Payment] , "
        sSelQuery += " DT.Transactionid , "
        ' From year 2013, section '94I' is split by Option1: '6' gives '4IA' and any other value
        ' gives '4IB'. Other sections, and every section before 2013, pass through unchanged. For
        ' example, year 2014, section 94I, Option1 '2' shows as '4IB'.
        sSelQuery += " iif(DT.Finyear >=2013,iif(DT.SectionCode ='94I',iif(DT.Option1='6','4IA','4IB'),DT.SectionCode) ,DT.Sectioncode) as [SectionCode] "
        sSelQuery += " FROM ((DeducteeTransactionsRevised AS DT "
        sSelQuery += "  INNER JOIN ChallanTranSerialRevised AS cts ON DT.Transactionid = cts.TransactionID ) "
        ' This joins the submitted DeducteeMaster on both deductee ID and org ID. The PAN column
        ' here therefore comes from the master, not from the correction PAN used in the PAN-update
        ' list.
        sSelQuery += " INNER JOIN DeducteeMaster DM ON DT.DeducteeId = DM.DeducteeID AND DT.OrgID=DM.OrgID) "
        sSelQuery += " INNER JOIN HeadEntryTaxDepositRevised ON DT.Challanid = HeadEntryTaxDepositRevised.Challanid "
        sSelQuery += " Where HeadEntryTaxDepositRevised.CH_Qtr = " & RevisedQtr & " "
        sSelQuery += " AND DT.Orgid = '" & My.Settings.gCurrentOrgID.ToString() & "'  "
        sSelQuery += " AND HeadEntryTaxDepositRevised.Orgid = '" & My.Settings.gCurrentOrgID.ToString() & "' "
        ' Transactions flagged 'O' are left out. The tab and the 'A', 'U' and 'D' counts below
        ' cover only the remaining rows.
        sSelQuery += " AND DT.Finyear = " & gCurrentFinyear & " AND DT.RecordFlag <> 'O' AND DT.FormCode = '" & StrCmbFormCode & "' "

        ' Rows are sorted by challan and then by record number within the challan.
        sSelQuery += " ) ss order by ss.[Challan No] , ss.[DD Record No]"

        dt4 = ClsDLDataManager.getTable(sSelQuery, True, False)
        '-------------------Revised or added deductee detail
        sRevisedChallanAddDeductee = ""
        ' The counts read the computed Record Flag. A transaction with an empty flag of its own is
        ' therefore counted under its master's flag.
        drr = dt4.Select("[Record Flag]='A'")
        sRevisedChallanAddDeductee = drr.Length
        sRevisedChallanUpdateDeductee = ""
        drr = dt4.Select("[Record Flag]='U'")
        sRevisedChallanUpdateDeductee = drr.Length
        sRevisedChallanDeleteDeductee = ""
        drr = dt4.Select("[Record Flag]='D'")
        sRevisedChallanDeleteDeductee = drr.Length

        ' This salary list is built for form 24Q in quarter 4 only. Submitted salary rows flagged
        ' 'D' are combined with revised salary rows not flagged 'O', and the result is sorted by
        ' name.
        If StrCmbFormCode = "24Q" And RevisedQtr = 4 Then
            '------------------------for salary update count
            sSelQuery = ""
            sSelQuery = " Select * from ("
            sSelQuery += " SELECT EmployeesalaryDetails.RecordFlag as [Record Flag],DeducteeMaster.FirstName as [Name], DeducteeMaster.PAN , "
            sSelQuery += " EmployeesalaryDetails.fld1a as [Total Salary], EmployeesalaryDetails.fld11 as [Total Taxable Income], "
            sSelQuery += " EmployeesalaryDetails.fld12 as [Total Tax], EmployeesalaryDetails.fld15 as [Net Tax Payable], "
            sSelQuery += " EmployeesalaryDetails.fld16 as [Tax Deducted], EmployeesalaryDetails.fld17 as [Payable/Refund], "
            sSelQuery += " EmployeesalaryDetails.Empid, EmployeesalaryDetails.Salaryid "
            sSelQuery += " FROM DeducteeMaster INNER JOIN EmployeesalaryDetails ON DeducteeMaster.DeducteeID = EmployeesalaryDetails.Empid "
            sSelQuery += " where EmployeesalaryDetails.orgid = '" & My.Settings.gCurrentOrgID.ToString() & "' "
            sSelQuery += " and EmployeesalaryDetails.finyear = " & gCurrentFinyear & " "
            ' Only deleted rows are taken from the submitted table; the revised half supplies
            ' every other salary change.
            sSelQuery += " and EmployeesalaryDetails.RecordFlag='D'  "
            sSelQuery += " union "
            sSelQuery += " SELECT EmployeesalaryDetailsRevised.RecordFlag as [Record Flag],DeducteeMaster.FirstName as [Name], DeducteeMaster.PAN, "
            sSelQuery += " EmployeesalaryDetailsRevised.fld1a as [Total Salary], EmployeesalaryDetailsRevised.fld11 as [Total Taxable Income], "
            sSelQuery += " EmployeesalaryDetailsRevised.fld12 as [Total Tax], EmployeesalaryDetailsRevised.fld15 as [Net Tax Payable],"
            sSelQuery += " EmployeesalaryDetailsRevised.fld16 as [Tax Deducted], EmployeesalaryDetailsRevised.fld17 as [Payable/Refund], "
            sSelQuery += " EmployeesalaryDetailsRevised.Empid, EmployeesalaryDetailsRevised.Salaryid "
            sSelQuery += " FROM DeducteeMaster INNER JOIN EmployeesalaryDetailsRevised ON DeducteeMaster.DeducteeID = EmployeesalaryDetailsRevised.Empid "
            sSelQuery += " where EmployeesalaryDetailsRevised.orgid = '" & My.Settings.gCurrentOrgID.ToString() & "' "
            sSelQuery += " and EmployeesalaryDetailsRevised.finyear = " & gCurrentFinyear & " "
            sSelQuery += " and EmployeesalaryDetailsRevised.RecordFlag<>'O'  "
            sSelQuery += " ) Z order by Z.[Name] "

            dt5 = ClsDLDataManager.getTable(sSelQuery, True, False)

        End If


        '--------------------- Check Count of Grid 'One Record
        If dt.Rows.Count > 0 Then
            arrCoolection.Add("C1")
        End If

        '---------------------Check Count of Grid 2 'Pan Update Count 
        If dt2.Rows.Count > 0 Then
            ' PAN-update rows are added as C5 ahead of the challan code, so the PAN tab sits
            ' second.
            arrCoolection.Add("C5")
        End If

        '---------------------Check Count of Grid 'Challan Details
        If dt3.Rows.Count > 0 Then
            arrCoolection.Add("C2")
        End If

        '--------------------- Check Count of Grid 'Deductee Transaction Details
        If dt4.Rows.Count > 0 Then
            arrCoolection.Add("C3")
        End If

        '--------------------- Check Count of Grid 'Salary Transaction Details
        If gCurrentFormCode = "24Q" And gCurrentQuarter = "4" Then
            If dt5.Rows.Count > 0 Then
                arrCoolection.Add("C4")
            End If
        End If


        ' All five tabs are removed first so that only tabs with rows are shown, re-added in list
        ' order. For example, with only challan and transaction rows, the form shows just TabPage3
        ' then TabPage4.
        If TabControl1.Pages.Contains(TabPage1) Then TabControl1.Pages.Remove(TabPage1)
        If TabControl1.Pages.Contains(TabPage2) Then TabControl1.Pages.Remove(TabPage2)
        If TabControl1.Pages.Contains(TabPage3) Then TabControl1.Pages.Remove(TabPage3)
        If TabControl1.Pages.Contains(TabPage4) Then TabControl1.Pages.Remove(TabPage4)
        If TabControl1.Pages.Contains(TabPage5) Then TabControl1.Pages.Remove(TabPage5)

        For i As Integer = 0 To arrCoolection.Count - 1
            ' Each code selects its tab, binds its table to that tab's grid and applies any column
            ' settings for that grid.
            If arrCoolection(i).ToString <> "" Then
                Select Case arrCoolection(i).ToString.ToUpper
                    Case "C1"
                        If Not TabControl1.Pages.Contains(TabPage1) Then TabControl1.Pages.Add(TabPage1)
                        DGVOrg.DataSource = Nothing
                        DGVOrg.DataSource = dt
                        sOrgUp = "Yes"
                    Case "C5"
                        If Not TabControl1.Pages.Contains(TabPage2) Then TabControl1.Pages.Add(TabPage2)
                        DGVPan.DataSource = Nothing
                        DGVPan.DataSource = dt2
                        sRevisedPanupdate = dt2.Rows.Count
                        sPanUpdateCount = CInt(sRevisedPanupdate)
                    Case "C2", "C9"
                        If Not TabControl1.Pages.Contains(TabPage3) Then TabControl1.Pages.Add(TabPage3)
                        DGVChallan.DataSource = Nothing
                        DGVChallan.DataSource = dt3

                        ' Section Code is hidden from year 2013 onward and shown before that.
                        ' Cheque No is hidden in every year.
                        Select Case gCurrentFinyear
                            Case Is >= 2013
                                DGVChallan.Columns("Section Code").IsVisible = False
                                DGVChallan.Columns("Cheque No").IsVisible = False
                            Case Else
                                DGVChallan.Columns("Section Code").IsVisible = True
                                DGVChallan.Columns("Cheque No").IsVisible = False
                        End Select

                    Case "C3"
                        If Not TabControl1.Pages.Contains(TabPage4) Then TabControl1.Pages.Add(TabPage4)
                        DGVTransaction.DataSource = Nothing
                        DGVTransaction.DataSource = dt4
                        ' Column 0 is the leading Transactionid added by the Select Distinct
                        ' wrapper.
                        DGVTransaction.Columns(0).IsVisible = False
                    Case "C4"
                        If Not TabControl1.Pages.Contains(TabPage5) Then TabControl1.Pages.Add(TabPage5)
                        DGVSalary.DataSource = Nothing
                        DGVSalary.DataSource = dt5
                        ' By the salary query's column order, columns 9 and 10 are Empid and
                        ' Salaryid and are hidden. The Record Flag in column 0 stays visible.
                        DGVSalary.Columns(0).IsVisible = True
                        DGVSalary.Columns(9).IsVisible = False
                        DGVSalary.Columns(10).IsVisible = False
                End Select
            End If
        Next
        ShowHelp(frmRevisedMaster.DGV, "C6")
        ' This must come after all the counts above, because it copies sOrgUp and the sRevised
        ' fields into the summary grid.
        LoadGridDetails()

        ' When the owning form reports an invalid file, the OK button that starts file generation
        ' is disabled and lblInfo is shown.
        If iFrm.InvalidFile = True Then
            btnOK.Enabled = False
            lblInfo.Visible = True
        End If

        ' Every grid is sized to its contents, including grids whose tab was not added.
        DGVOrg.BestFitColumns(Telerik.WinControls.UI.BestFitColumnMode.AllCells)
        DGVPan.BestFitColumns(Telerik.WinControls.UI.BestFitColumnMode.AllCells)
        DGVChallan.BestFitColumns(Telerik.WinControls.UI.BestFitColumnMode.AllCells)
        DGVTransaction.BestFitColumns(Telerik.WinControls.UI.BestFitColumnMode.AllCells)
        DGVSalary.BestFitColumns(Telerik.WinControls.UI.BestFitColumnMode.AllCells)
    End Sub
    ''' <summary>
    ''' Sets the shared GenFlagContinue to True, closes this form and calls iFrm.generatefilenew.
    ''' iFrm must therefore be set.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        GenFlagContinue = True
        Me.Close()
        iFrm.generatefilenew()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Clears GenFlagContinue, so code that reads it after this form closes can tell the form
        ' was dismissed without OK.
        GenFlagContinue = False
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ExportToExcel()
    End Sub
    ''' <summary>
    ''' Starts an Excel instance through COM only to read its major version, then quits and releases
    ''' it. Any failure, such as Excel not being registered, returns 0, which the export treats like
    ''' a version below 8.
    ''' </summary>
    Private Function CheckExcelVersion() As Integer
        Dim Xapp As Object
        Try
            Xapp = CreateObject("Excel.Application")
            Dim Version As Integer = Xapp.version
            Xapp.Quit()
            releaseObject(Xapp)
            Xapp = Nothing
            Return Version
        Catch ex As Exception
            Xapp = Nothing
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Asks for a target .xls path and deletes any existing file there. It then builds a new
    ''' workbook with a 'Correction Summary' sheet from the summary grid, plus either every shown
    ''' tab or only the selected one. The Yes/No question is only asked when more than one tab is
    ''' shown; with a single tab, the current-grid path runs directly.
    ''' </summary>
    Private Sub ExportToExcel()
        If CheckExcelVersion() < 8 Then
            ShowMessage("Either the excel is not installed on your machine or you are using older version. So this feature will work after installing the setup of this application.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
            Exit Sub
        End If

        Dim saveFileDialog1 As New SaveFileDialog
        Dim fileName As String = ""
        Dim objApp As Object = Nothing
        Dim objBk As Object = Nothing
        Dim objsheet As Object = Nothing
        Dim objMissing As Object = Type.Missing
        Dim usedindex As Integer = 0
        saveFileDialog1.Filter = "Excel File (*.Xls)|*.Xls"
        If saveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            fileName = saveFileDialog1.FileName
            Try
                ' A file that cannot be deleted, for example one held open by another program,
                ' stops the export with a message. The release calls in that path run on objects
                ' not yet created, which releaseObject logs and passes over.
                If IO.File.Exists(fileName) Then
                    IO.File.Delete(fileName)
                End If
            Catch ex As Exception
                ShowMessage("File Already Open or File Not Exists.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                releaseObject(objsheet)
                releaseObject(objBk)
                releaseObject(objApp)
                Exit Sub
            End Try
            Try
                If TabControl1.Pages.Count > 1 Then
                    If ShowMessage("Press 'Yes' to export the all grids. Otherwise press 'No' to export the current grid.", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.Yes Then
                        objApp = CreateObject("Excel.Application")
                        objBk = objApp.Workbooks.Add(objMissing)

                        ' The summary sheet is exported with SummSheet True, so no header row is
                        ' written. Its first data row still lands on sheet row 2.
                        objsheet = objBk.Worksheets.Add
                        objsheet.name = "Correction Summary"
                        ExpData(DGV, objsheet, True)
                        objsheet.Columns.AutoFit()
                        ' Adds one sheet per shown tab, named from the tab text. The Select on the
                        ' page name maps each tab to its grid.
                        For Each p As Telerik.WinControls.UI.RadPageViewPage In TabControl1.Pages
                            objsheet = objBk.Worksheets.Add
                            objsheet.name = p.Text
                            Select Case p.Name
                                Case "TabPage1"
                                    ExpData(DGVOrg, objsheet)
                                Case "TabPage2"
                                    ExpData(DGVPan, objsheet)
                                Case "TabPage3"
                                    ExpData(DGVChallan, objsheet)
                                Case "TabPage4"
                                    ExpData(DGVTransaction, objsheet)
                                Case "TabPage5"
                                    ExpData(DGVSalary, objsheet)
                            End Select
                            objsheet.Columns.AutoFit()
                        Next
                        ' The save format code is chosen from the running Excel version: one code
                        ' for version 12 or later, another below that. Val turns a version text
                        ' such as "16.0" into 16.
                        objBk.SaveAs(fileName, If(Val(objApp.Version) >= 12, 56, -4143))
                        objBk.Close()
                        objApp.Quit()
                        releaseObject(objApp)
                        releaseObject(objBk)
                        releaseObject(objsheet)

                        ShowMessage("File Saved !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)
                        ' Exit Sub skips the single-grid export below, which otherwise serves both
                        ' the 'No' answer and the one-tab case.
                        Exit Sub
                    End If
                End If

                objApp = CreateObject("Excel.Application")
                objBk = objApp.Workbooks.Add(objMissing)

                objsheet = objBk.Worksheets.Add
                objsheet.name = "Correction Summary"
                ExpData(DGV, objsheet, True)
                objsheet.Columns.AutoFit()

                objsheet = objBk.Worksheets.Add
                ' Only the selected tab's grid is written here, on a sheet named after that tab.
                objsheet.name = TabControl1.SelectedPage.Text
                Select Case TabControl1.SelectedPage.Name
                    Case "TabPage1"
                        ExpData(DGVOrg, objsheet)
                    Case "TabPage2"
                        ExpData(DGVPan, objsheet)
                    Case "TabPage3"
                        ExpData(DGVChallan, objsheet)
                    Case "TabPage4"
                        ExpData(DGVTransaction, objsheet)
                    Case "TabPage5"
                        ExpData(DGVSalary, objsheet)
                End Select

                objsheet.Columns.AutoFit()

                objBk.SaveAs(fileName, If(Val(objApp.Version) >= 12, 56, -4143))
                objBk.Close()
                objApp.Quit()
                releaseObject(objApp)
                releaseObject(objBk)
                releaseObject(objsheet)

                ShowMessage("File Saved !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, Nothing)

            Catch ex As Exception
                Dim st As String
                ' Any automation failure is reported through getErrorMsg, and whatever COM objects
                ' were created are released.
                getErrorMsg()
                releaseObject(objsheet)
                releaseObject(objBk)
                releaseObject(objApp)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Copies a standard grid to a worksheet. Row 1 gets the visible column headers unless
    ''' SummSheet is set, and grid row i goes to sheet row i + 2. Only visible columns are written,
    ''' and inccol advances only for them, so sheet columns are packed: visible, hidden, visible
    ''' grid columns land in sheet columns 1 and 2. On Error Resume Next lets the copy continue past
    ''' a cell that fails.
    ''' </summary>
    Private Sub ExpData(ByRef Dgv As DataGridView, ByRef xlWorkSheet As Object, Optional ByVal SummSheet As Boolean = False)
        On Error Resume Next
        Dim i, j, inccol As Integer
        If Not SummSheet Then
            i = 1
            For j = 0 To Dgv.ColumnCount - 1
                If Dgv.Columns(j).Visible Then
                    xlWorkSheet.Cells(1, i) = Dgv.Columns(j).HeaderText
                    i = i + 1
                End If
            Next
        End If
        For i = 0 To Dgv.RowCount - 1
            inccol = 1
            For j = 0 To Dgv.ColumnCount - 1
                If Dgv.Columns(j).Visible Then
                    ' Values that are empty or whitespace-only leave the sheet cell blank instead
                    ' of writing an empty string.
                    If Len(Dgv.Rows(i).Cells(j).Value.ToString.Trim) > 0 And Not Dgv.Rows(i).Cells(j).Value Is Nothing Then
                        xlWorkSheet.Cells(i + 2, inccol) = Dgv.Rows(i).Cells(j).Value.ToString()
                    End If
                    inccol = inccol + 1
                End If
            Next

        Next
    End Sub
    ''' <summary>
    ''' Performs the same copy for the Telerik grids, using IsVisible in place of Visible. All five
    ''' tab grids are exported through this overload, and the summary grid through the other.
    ''' </summary>
    Private Sub ExpData(ByRef Dgv As Telerik.WinControls.UI.RadGridView, ByRef xlWorkSheet As Object, Optional ByVal SummSheet As Boolean = False)
        On Error Resume Next
        Dim i, j, inccol As Integer
        If Not SummSheet Then
            i = 1
            For j = 0 To Dgv.ColumnCount - 1
                If Dgv.Columns(j).IsVisible Then
                    xlWorkSheet.Cells(1, i) = Dgv.Columns(j).HeaderText
                    i = i + 1
                End If
            Next
        End If
        For i = 0 To Dgv.RowCount - 1
            inccol = 1
            For j = 0 To Dgv.ColumnCount - 1
                If Dgv.Columns(j).IsVisible Then
                    If Len(Dgv.Rows(i).Cells(j).Value.ToString.Trim) > 0 And Dgv.Rows(i).Cells(j).Value IsNot Nothing Then
                        xlWorkSheet.Cells(i + 2, inccol) = Dgv.Rows(i).Cells(j).Value.ToString()
                    End If
                    inccol = inccol + 1
                End If
            Next

        Next
    End Sub

    ''' <summary>
    ''' Releases a COM reference and then forces a garbage collection. A failure is logged with its
    ''' stack trace and not rethrown, so callers can release several objects in a row and every call
    ''' still runs.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            Clslogger.LogInfo(ex.StackTrace)
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    Private Sub FrmCurrectionSummary_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Splits the summary grid's width minus 470 pixels evenly between its two detail columns.
        ' For example, a width of 1070 gives 300 each.
        Dim w As Integer = (DGV.Width - 470) / 2
        ColImportDetails.Width = w
        ColRevDetails.Width = w

        Label1.Font = New System.Drawing.Font("Trebuchet MS", 15, FontStyle.Bold)

        ' Also enables RadPageViewPage1 on frmRevisedM once this form is shown.
        frmRevisedM.RadPageViewPage1.Enabled = True
    End Sub
    ''' <summary>
    ''' Fills the fixed 15-row summary grid. Columns 0 and 1 hold submitted-return figures read here
    ''' from the non-revised tables, and columns 2 and 3 hold correction figures taken from the
    ''' fields Load set. Each scalar query that returns an empty string is shown as "0".
    ''' </summary>
    Private Sub LoadGridDetails()
        ' The PAN comes from the revised TDS detail row flagged 'U', falling back to the row
        ' flagged 'O' when the first query returns an empty string.
        sOrgPan = ClsDLDataManager.GetScalarValue("Select Pan from OrgTDSDetailRevised where orgid= '" & My.Settings.gCurrentOrgID.ToString() & "' and Finyear=" & gCurrentFinyear & " and Quarter=" & RevisedQtr & " and Recordflag='U' ")
        If sOrgPan = "" Then
            sOrgPan = ClsDLDataManager.GetScalarValue("Select Pan from OrgTDSDetailRevised where orgid= '" & My.Settings.gCurrentOrgID.ToString() & "' and Finyear=" & gCurrentFinyear & " and Quarter=" & RevisedQtr & " and Recordflag='O' ")
        End If

        Dim sSelQuery As String = ""
        sSelQuery = ""
        ' From 2013 the challan queries read the 2013 tables, and earlier years read the base
        ' tables. Both leave out challans flagged 'A'.
        Select Case gCurrentFinyear
            Case Is >= 2013
                sSelQuery = " SELECT  count(*) FROM "
                sSelQuery += " (OrganizationMaster AS org INNER JOIN headentrytaxdeposit2013 AS het ON org.OrgId = het.Orgid) "
                sSelQuery += " INNER JOIN ChallanSerial ON het.Challanid = ChallanSerial.ChallnID "
                sSelQuery += " where het.orgid = '" & My.Settings.gCurrentOrgID.ToString() & "' and het.FormCode = '" & StrCmbFormCode & "' "
                sSelQuery += " and het.CH_Qtr = " & RevisedQtr & " and het.FinYear = " & gCurrentFinyear & "   and het.RecordFlag <> 'A' "
            Case Else
                sSelQuery = " SELECT  count(*) FROM "
                sSelQuery += " (OrganizationMaster AS org INNER JOIN headentrytaxdeposit AS het ON org.OrgId = het.Orgid) "
                sSelQuery += " INNER JOIN ChallanSerial ON het.Challanid = ChallanSerial.ChallnID "
                sSelQuery += " where het.orgid = '" & My.Settings.gCurrentOrgID.ToString() & "' and het.FormCode = '" & StrCmbFormCode & "' "
                sSelQuery += " and het.CH_Qtr = " & RevisedQtr & " and het.FinYear = " & gCurrentFinyear & "   and het.RecordFlag <> 'A' "
        End Select


        Dim TotalChallan As String = ""
        TotalChallan = ClsDLDataManager.GetScalarValue(sSelQuery)
        If TotalChallan = "" Then TotalChallan = "0"

        sSelQuery = ""

        Select Case gCurrentFinyear
            Case Is >= 2013
                ' This sums TotalAmount over the same challans. The result, held in TotalDeductee,
                ' fills 'Total challan amount'.
                sSelQuery = " SELECT Sum(TotalAmount) FROM "
                sSelQuery += " (OrganizationMaster AS org INNER JOIN headentrytaxdeposit2013 AS het ON org.OrgId = het.Orgid) "
                sSelQuery += " INNER JOIN ChallanSerial ON het.Challanid = ChallanSerial.ChallnID "
                sSelQuery += " where het.orgid = '" & My.Settings.gCurrentOrgID.ToString() & "' and het.FormCode = '" & StrCmbFormCode & "' "
                sSelQuery += " and het.CH_Qtr = " & RevisedQtr & " and het.FinYear = " & gCurrentFinyear & "   and het.RecordFlag <> 'A' "
            Case Else
                sSelQuery = " SELECT Sum(TotalAmount) FROM "
                sSelQuery += " (OrganizationMaster AS org INNER JOIN headentrytaxdeposit AS het ON org.OrgId = het.Orgid) "
                sSelQuery += " INNER JOIN ChallanSerial ON het.Challanid = ChallanSerial.ChallnID "
                sSelQuery += " where het.orgid = '" & My.Settings.gCurrentOrgID.ToString() & "' and het.FormCode = '" & StrCmbFormCode & "' "
                sSelQuery += " and het.CH_Qtr = " & RevisedQtr & " and het.FinYear = " & gCurrentFinyear & "   and het.RecordFlag <> 'A' "
        End Select

        Dim TotalDeductee As String = ""
        TotalDeductee = ClsDLDataManager.GetScalarValue(sSelQuery)
        If TotalDeductee = "" Then TotalDeductee = "0"

        sSelQuery = ""
        Select Case gCurrentFinyear
            Case Is >= 2013
                ' Counts transactions whose challan is among those same challans and that also
                ' match the org, year and form. The result is shown as 'Total no. of deductees'.
                sSelQuery = " SELECT count(*) "
                sSelQuery += " FROM DeducteeTransactions2013 AS DT "

                sSelQuery += " where DT.Challanid in (Select Challanid from HeadEntryTaxDeposit2013 As het where het.orgid = '" & My.Settings.gCurrentOrgID.ToString() & "' "
                sSelQuery += " and het.FormCode = '" & StrCmbFormCode & "' and het.CH_Qtr = " & RevisedQtr & " and het.FinYear = " & gCurrentFinyear & "   "
                sSelQuery += " and het.RecordFlag <> 'A' ) and DT.Orgid='" & My.Settings.gCurrentOrgID.ToString() & "' and DT.Finyear=" & gCurrentFinyear & " and DT.FormCode='" & StrCmbFormCode & "'  "
            Case Else
                sSelQuery = " SELECT count(*) "
                sSelQuery += " FROM DeducteeTransactions AS DT "

                sSelQuery += " where DT.Challanid in (Select Challanid from HeadEntryTaxDeposit As het where het.orgid = '" & My.Settings.gCurrentOrgID.ToString() & "' "
                sSelQuery += " and het.FormCode = '" & StrCmbFormCode & "' and het.CH_Qtr = " & RevisedQtr & " and het.FinYear = " & gCurrentFinyear & "   "
                sSelQuery += " and het.RecordFlag <> 'A' ) and DT.Orgid='" & My.Settings.gCurrentOrgID.ToString() & "' and DT.Finyear=" & gCurrentFinyear & " and DT.FormCode='" & StrCmbFormCode & "' "
        End Select

        Dim TotalDeductMain As String = ""
        TotalDeductMain = ClsDLDataManager.GetScalarValue(sSelQuery)
        If TotalDeductMain = "" Then TotalDeductMain = "0"


        sSelQuery = ""
        Select Case gCurrentFinyear
            Case Is >= 2013
                ' Sums TotalTaxdeposited over the same transactions, shown as 'Total tds deducted
                ' amount'.
                sSelQuery = " SELECT Sum(TotalTaxdeposited) "
                sSelQuery += " FROM DeducteeTransactions2013 AS DT "

                sSelQuery += " where DT.Challanid in (Select Challanid from HeadEntryTaxDeposit2013 As het where het.orgid = '" & My.Settings.gCurrentOrgID.ToString() & "' "
                sSelQuery += " and het.FormCode = '" & StrCmbFormCode & "' and het.CH_Qtr = " & RevisedQtr & " and het.FinYear = " & gCurrentFinyear & "   "
                sSelQuery += " and het.RecordFlag <> 'A' ) and DT.Orgid='" & My.Settings.gCurrentOrgID.ToString() & "' and DT.Finyear=" & gCurrentFinyear & " and DT.FormCode='" & StrCmbFormCode & "' "
            Case Else
                sSelQuery = " SELECT Sum(TotalTaxdeposited) "
                sSelQuery += " FROM DeducteeTransactions AS DT "

                sSelQuery += " where DT.Challanid in (Select Challanid from HeadEntryTaxDeposit As het where het.orgid = '" & My.Settings.gCurrentOrgID.ToString() & "' "
                sSelQuery += " and het.FormCode = '" & StrCmbFormCode & "' and het.CH_Qtr = " & RevisedQtr & " and het.FinYear = " & gCurrentFinyear & "   "
                sSelQuery += " and het.RecordFlag <> 'A' ) and DT.Orgid='" & My.Settings.gCurrentOrgID.ToString() & "' and DT.Finyear=" & gCurrentFinyear & " and DT.FormCode='" & StrCmbFormCode & "' "

        End Select


        Dim TotalTaxDeposited As String = ""
        TotalTaxDeposited = ClsDLDataManager.GetScalarValue(sSelQuery)

        If TotalTaxDeposited = "" Then TotalTaxDeposited = "0"

        sSelQuery = ""
        Dim TotalSalary As String = ""
        ' This salary count applies only to form 24Q in quarter 4 and is "0" otherwise. It counts
        ' revised salary rows not flagged 'O', shown as 'Total no. of salary updated'.
        If StrCmbFormCode = "24Q" And RevisedQtr = 4 Then
            sSelQuery = " SELECT count(*) "
            sSelQuery += " FROM EmployeesalaryDetailsRevised "

            sSelQuery += " where orgid = '" & My.Settings.gCurrentOrgID.ToString() & "' and FinYear = " & gCurrentFinyear & "  and RecordFlag <> 'O' "

            TotalSalary = ClsDLDataManager.GetScalarValue(sSelQuery)

            If TotalSalary = "" Then TotalSalary = "0"
        Else
            TotalSalary = "0"
        End If

        sSelQuery = ""
        Dim TotalSalaryDel As String = ""
        ' Submitted salary rows flagged 'D' are counted for 'Total no. of salary deleted', under
        ' the same 24Q quarter-4 rule.
        If StrCmbFormCode = "24Q" And RevisedQtr = 4 Then
            sSelQuery = " SELECT count(*) "
            sSelQuery += " FROM EmployeesalaryDetails "

            sSelQuery += " where orgid = '" & My.Settings.gCurrentOrgID.ToString() & "' and FinYear = " & gCurrentFinyear & "  and RecordFlag = 'D' "

            TotalSalaryDel = ClsDLDataManager.GetScalarValue(sSelQuery)

            If TotalSalaryDel = "" Then TotalSalaryDel = "0"
        Else
            TotalSalaryDel = "0"
        End If

        sSelQuery = ""
        Dim TotalSalaryUnchk As String = ""
        ' Every submitted salary row for the year is counted, whatever its flag, and shown as
        ' 'Total no. of salary records'.
        If StrCmbFormCode = "24Q" And RevisedQtr = 4 Then
            sSelQuery = " SELECT count(*) "
            sSelQuery += " FROM EmployeesalaryDetails "

            sSelQuery += " where orgid = '" & My.Settings.gCurrentOrgID.ToString() & "' and FinYear = " & gCurrentFinyear & ""

            TotalSalaryUnchk = ClsDLDataManager.GetScalarValue(sSelQuery)

            If TotalSalaryUnchk = "" Then TotalSalaryUnchk = "0"
        Else
            TotalSalaryUnchk = "0"
        End If


        ' Cell indexes are (column, row). Row 4 holds the two section headings, each styled across
        ' its pair of columns. Rows 3 and 5 stay blank as spacing, and rows 11 to 14 have values
        ' only on the correction side.
        With Me.DGV
            ' cs2 is a white value style, including the selection colour, with 10 units of left
            ' padding. cs1 and cs3 are centred heading styles in two grey tones.
            Dim cs1 As New DataGridViewCellStyle
            Dim cs2 As New DataGridViewCellStyle
            Dim cs3 As New DataGridViewCellStyle
            Dim p As New Padding
            cs1.Alignment = DataGridViewContentAlignment.MiddleCenter
            cs3.Alignment = DataGridViewContentAlignment.MiddleCenter
            p.Left = 10
            cs2.BackColor = Color.FromArgb(255, 255, 255)
            cs2.SelectionBackColor = Color.FromArgb(255, 255, 255)
            cs2.Padding = p
            ' Setting RowCount creates the 15 rows that the Item calls below index into; rows 0 to
            ' 14 are all used.
            .RowCount = 15

            .Item(0, 0).Value = "Organization name "
            .Item(1, 0).Value = gCurrentOrgName
            .Item(1, 0).Style = cs2

            .Item(0, 1).Value = "Tan no. "
            .Item(1, 1).Value = OrgTanrrr
            .Item(1, 1).Style = cs2

            .Item(2, 1).Value = "Pan no. "
            .Item(3, 1).Value = sOrgPan
            .Item(3, 1).Style = cs2


            .Item(0, 2).Value = "TDS file creation date "
            .Item(1, 2).Value = sOFilingDate
            .Item(1, 2).Style = cs2

            .Item(2, 2).Value = "Consolidated data as on "
            .Item(3, 2).Value = sPFilingDate
            .Item(3, 2).Style = cs2

            .Item(0, 4).Value = "Submitted details"
            cs1.BackColor = Color.FromArgb(230, 232, 235)
            cs1.SelectionBackColor = Color.FromArgb(230, 232, 235)
            cs1.ForeColor = Color.Black
            cs1.SelectionForeColor = Color.Black
            .Item(0, 4).Style = cs1
            .Item(1, 4).Style = cs1

            .Item(2, 4).Value = "Correction details"
            cs3.BackColor = Color.FromArgb(240, 238, 240)
            cs3.SelectionBackColor = Color.FromArgb(240, 238, 240)
            cs3.ForeColor = Color.Black
            cs3.SelectionForeColor = Color.Black
            .Item(2, 4).Style = cs3
            .Item(3, 4).Style = cs3

            .Item(0, 6).Value = "Total challan record "
            .Item(1, 6).Value = TotalChallan
            .Item(1, 6).Style = cs2

            .Item(2, 6).Value = "Correction in organization details "
            .Item(3, 6).Value = sOrgUp
            .Item(3, 6).Style = cs2


            .Item(0, 7).Value = "Total no. of deductees "
            .Item(1, 7).Value = TotalDeductMain
            .Item(1, 7).Style = cs2

            .Item(2, 7).Value = "Total new challan added"
            .Item(3, 7).Value = sRevisedChallanAdd
            .Item(3, 7).Style = cs2


            .Item(0, 8).Value = "Total challan amount "
            .Item(1, 8).Value = TotalDeductee
            .Item(1, 8).Style = cs2

            .Item(2, 8).Value = "Total challan update"
            .Item(3, 8).Value = sRevisedChallan
            .Item(3, 8).Style = cs2


            .Item(0, 9).Value = "Total tds deducted amount"
            .Item(1, 9).Value = TotalTaxDeposited
            .Item(1, 9).Style = cs2

            .Item(2, 9).Value = "Total new deductee added"
            .Item(3, 9).Value = sRevisedChallanAddDeductee
            .Item(3, 9).Style = cs2

            .Item(0, 10).Value = "Total no. of salary records "
            .Item(1, 10).Value = TotalSalaryUnchk
            .Item(1, 10).Style = cs2


            .Item(2, 10).Value = "Total deductee updated"
            .Item(3, 10).Value = sRevisedChallanUpdateDeductee
            .Item(3, 10).Style = cs2

            .Item(2, 11).Value = "Total deductee deleted"
            .Item(3, 11).Value = sRevisedChallanDeleteDeductee
            .Item(3, 11).Style = cs2

            .Item(2, 12).Value = "Total no. of pan updated "
            .Item(3, 12).Value = sRevisedPanupdate
            .Item(3, 12).Style = cs2

            .Item(2, 13).Value = "Total no. of salary updated "
            .Item(3, 13).Value = TotalSalary
            .Item(3, 13).Style = cs2

            .Item(2, 14).Value = "Total no. of salary deleted "
            .Item(3, 14).Value = TotalSalaryDel
            .Item(3, 14).Style = cs2

        End With

    End Sub

    ''' <summary>
    ''' Given the transaction query's column order, with Transactionid first, indexes 7 to 14 are
    ''' Amount Paid through Rate. These are shown with two decimal places, so 1500 displays as
    ''' 1500.00.
    ''' </summary>
    Private Sub DGVTransaction_CellFormatting(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.CellFormattingEventArgs) Handles DGVTransaction.CellFormatting
        If e.ColumnIndex >= 7 And e.ColumnIndex <= 14 Then
            e.CellElement.Value = CDec(e.CellElement.Value).ToString("f2")
        End If
    End Sub

    ''' <summary>
    ''' Reads the form's current extended window style and ORs in WS_EX_COMPOSITED, keeping the
    ''' other style bits. Reading Me.Handle here creates the window handle during construction.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        'Doublebuffered form controls
        Dim current As Integer = NativeWinAPI.GetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE)
        current = current Or NativeWinAPI.WS_EX_COMPOSITED
        NativeWinAPI.SetWindowLong(Me.Handle, NativeWinAPI.GWL_EXSTYLE, current)

    End Sub

    ''' <summary>
    ''' Cancels the context menu only when it is opened from a row header cell; menus from other
    ''' grid elements open normally.
    ''' </summary>
    Private Sub DGVChallan_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DGVChallan.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Applies the same row-header rule to the organization grid.
    ''' </summary>
    Private Sub DGVOrg_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DGVOrg.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Applies the same row-header rule to the PAN-update grid.
    ''' </summary>
    Private Sub DGVPan_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DGVPan.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Applies the same row-header rule to the salary grid.
    ''' </summary>
    Private Sub DGVSalary_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DGVSalary.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub


    ''' <summary>
    ''' Applies the same row-header rule to the transaction grid.
    ''' </summary>
    Private Sub DGVTransaction_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DGVTransaction.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub
End Class
