' Lists records of one kind in the upper grid (challans, deductee transactions, salary or pension
' rows, or deductees) and manages the files linked to the selected record in the lower grid, each
' link being a LinkedFiles row keyed by OrgId, MasterType and MasterID. OrgID, TranID, iQtr,
' iFrmCode and TranType are public and are read when the form loads, so they need to be set before
' it is shown. On load, LoadTran queries and binds the records for TranType, GetTranID reads the
' current row's key, and LoadFileData lists that key's files. Attaching either copies each chosen
' file into a ValrelixDataFiles folder on the program's drive or records only its path. Detaching,
' renaming and editing remarks write straight to LinkedFiles and then reload the list. Option
' Compare Text makes the = and <> string tests in this file case-insensitive.
Option Compare Text

Imports QUAMEFEN.Valrelix.ETDS.DigitalSignature
Imports DataAccessLayer.ModCommon
Imports System
Imports System.IO
Imports System.Diagnostics

''' <summary>
''' Each LinkedFiles row ties a file to one record through MasterType, which holds the TranType
''' value, and MasterID, which holds the id GetTranID returns. TranType and the column GetTranID
''' reads therefore have to stay consistent between attaching and listing, or attached files will
''' not be found again.
''' </summary>
Public Class FrmAttachFiles

    Public OrgID As String
    ''' <summary>
    ''' Id of a single record to show. When it is empty or only spaces, LoadTran lists every
    ''' matching record instead, optionally narrowed by the search box on the matching parameter
    ''' form. It is placed inside quotes in the SQL.
    ''' </summary>
    Public TranID As String
    Public iQtr As Integer
    Public iFrmCode As String
    ''' <summary>
    ''' Chooses the branch in LoadTran and GetTranID and is stored as LinkedFiles.MasterType, so it
    ''' is expected to hold one of the AttachType values.
    ''' </summary>
    Public TranType As Integer
    ''' <summary>
    ''' Set by RenameFile and cleared when that rename edit ends or fails. While it is set,
    ''' Dgv_CellBeginEdit lets the file name column be edited.
    ''' </summary>
    Private IsRename As Boolean = False
    ''' <summary>
    ''' Full file name, including the extension, captured before a rename. It is put back into the
    ''' cell when the rename is abandoned or fails, and it is removed from the stored path to build
    ''' the new path.
    ''' </summary>
    Private PrvName As String

    ''' <summary>
    ''' These numbers are written to LinkedFiles.MasterType, so changing any of them would separate
    ''' existing files from their records. AnnexureIII is 6 and FDUserData is 5, out of declaration
    ''' order.
    ''' </summary>
    Private Enum AttachType
        Deductee_Master = 1
        Challan = 2
        AnnexureI = 3
        AnnexureII = 4
        AnnexureIII = 6
        FDUserData = 5
    End Enum

    ''' <summary>
    ''' Fills DgvMain for the current TranType. Each data branch picks one of three query shapes:
    ''' one record by TranID, all records narrowed by the search box on another form, or all
    ''' records. After binding, it renames, hides and formats columns by alias or by position, then
    ''' makes the first row current so GetTranID has a row to read.
    ''' </summary>
    Private Sub LoadTran()
        Dim SQLStr As String = ""
        Dim sQter As String
        Dim FY As Integer


        Select Case TranType
            Case AttachType.Challan
                ' Month list for the quarter. For example, iQtr 3 gives (7,8,9), and any value
                ' outside 1 to 4 falls back to the first list.
                Select Case iQtr
                    Case 1
                        sQter = "(1,2,3)"
                    Case 2
                        sQter = "(4,5,6)"
                    Case 3
                        sQter = "(7,8,9)"
                    Case 4
                        sQter = "(10,11,12)"
                    Case Else
                        sQter = "(1,2,3)"
                End Select
                ' The year test chooses both the table (headentrytaxdeposit2013 or
                ' headentrytaxdeposit) and the column set. The grid setup below repeats the same
                ' test, so the column names it touches exist in the bound layout.
                FY = gCurrentFinyear
                If FY >= 2013 Then

                    ' Len(Trim(...)) treats a TranID of only spaces as empty. A non-empty TranID
                    ' skips the search box and selects by Challanid.
                    If Len(Trim(TranID)) = 0 Then


                        ' The search text comes from the default instance of FrmChallanParameter,
                        ' so it is whatever is currently typed in that form's box.
                        If Len(FrmChallanParameter.TlsSearch.Text) > 0 Then

                            ' Search type 1 matches ChallanNo exactly and type 2 matches ChequeNo
                            ' exactly. Single quotes in the text are doubled so the SQL literal
                            ' stays closed.
                            If (FrmChallanParameter.TlsSearchType.SelectedIndex = 1) Then

                                ' Newer layout: the cheque number and cheque date columns are
                                ' empty string literals, Penalty is aliased as Fees, and the
                                ' quarter filter uses iQtr.
                                SQLStr = "SELECT org.OrgId, org.OrgName, ChallanSerial.SerialNumber, het.sectioncode as SectionCode, '' AS [Cheque No], het.ChallanNo AS [Challan No], '' AS [Cheque Date], het.BSRCode AS [BSR Code], het.DateDeposit AS [Date of Deposit], het.BookEntry AS [Book Entry], het.TaxActuallyDeposited AS [Tax Actual Deposited], het.IncomeTax AS [Income Tax], het.Surcharge, (het.EducationCess + het.SHEC) as [EducationCess + SHEC], het.Interest, het.Others, het.Penalty as [Fees], het.TotalAmount, het.Challanid FROM (OrganizationMaster AS org INNER JOIN headentrytaxdeposit2013 AS het ON org.OrgId = het.Orgid) INNER JOIN ChallanSerial ON het.Challanid = ChallanSerial.ChallnID where het.orgid = '" & OrgID & "' and het.FormCode = '" & iFrmCode & "' and het.Ch_Qtr =" & iQtr & " and het.FinYear = " & gCurrentFinyear & " and het.ChallanNo = '" & Replace(FrmChallanParameter.TlsSearch.Text, "'", "''") & "' order by ChallanSerial.SerialNumber"

                            ElseIf (FrmChallanParameter.TlsSearchType.SelectedIndex = 2) Then

                                ' Same as the previous query except that it filters on ChequeNo, a
                                ' column this layout does not select.
                                SQLStr = "SELECT org.OrgId, org.OrgName, ChallanSerial.SerialNumber, het.sectioncode as SectionCode, '' AS [Cheque No], het.ChallanNo AS [Challan No], '' AS [Cheque Date], het.BSRCode AS [BSR Code], het.DateDeposit AS [Date of Deposit], het.BookEntry AS [Book Entry], het.TaxActuallyDeposited AS [Tax Actual Deposited], het.IncomeTax AS [Income Tax], het.Surcharge, (het.EducationCess + het.SHEC) as [EducationCess + SHEC], het.Interest, het.Others, het.Penalty as [Fees], het.TotalAmount, het.Challanid FROM (OrganizationMaster AS org INNER JOIN headentrytaxdeposit2013 AS het ON org.OrgId = het.Orgid) INNER JOIN ChallanSerial ON het.Challanid = ChallanSerial.ChallnID where het.orgid = '" & OrgID & "' and het.FormCode = '" & iFrmCode & "' and het.Ch_Qtr =" & iQtr & " and het.FinYear = " & gCurrentFinyear & " and het.ChequeNo = '" & Replace(FrmChallanParameter.TlsSearch.Text, "'", "''") & "' order by ChallanSerial.SerialNumber"
                            End If


                        Else
                            ' No search text: every challan for the organisation, form code,
                            ' quarter and year, ordered by serial number.
                            SQLStr = "SELECT org.OrgId, org.OrgName, ChallanSerial.SerialNumber, het.sectioncode as SectionCode, '' AS [Cheque No], het.ChallanNo AS [Challan No], '' AS [Cheque Date], het.BSRCode AS [BSR Code], het.DateDeposit AS [Date of Deposit], het.BookEntry AS [Book Entry], het.TaxActuallyDeposited AS [Tax Actual Deposited], het.IncomeTax AS [Income Tax], het.Surcharge, (het.EducationCess + het.SHEC) as [EducationCess + SHEC], het.Interest, het.Others, het.Penalty as [Fees], het.TotalAmount, het.Challanid FROM (OrganizationMaster AS org INNER JOIN headentrytaxdeposit2013 AS het ON org.OrgId = het.Orgid) INNER JOIN ChallanSerial ON het.Challanid = ChallanSerial.ChallnID where het.orgid = '" & OrgID & "' and het.FormCode = '" & iFrmCode & "' and het.Ch_Qtr =" & iQtr & " and het.FinYear = " & gCurrentFinyear & " order by ChallanSerial.SerialNumber"

                        End If
                    Else
                        ' Single-record query; Challanid is compared as a quoted string.
                        SQLStr = "SELECT org.OrgId, org.OrgName, ChallanSerial.SerialNumber, het.sectioncode as SectionCode, '' AS [Cheque No], het.ChallanNo AS [Challan No], '' AS [Cheque Date], het.BSRCode AS [BSR Code], het.DateDeposit AS [Date of Deposit], het.BookEntry AS [Book Entry], het.TaxActuallyDeposited AS [Tax Actual Deposited], het.IncomeTax AS [Income Tax], het.Surcharge, (het.EducationCess + het.SHEC) as [EducationCess + SHEC], het.Interest, het.Others, het.Penalty as [Fees], het.TotalAmount, het.Challanid FROM (OrganizationMaster AS org INNER JOIN headentrytaxdeposit2013 AS het ON org.OrgId = het.Orgid) INNER JOIN ChallanSerial ON het.Challanid = ChallanSerial.ChallnID where het.orgid = '" & OrgID & "' and het.FormCode = '" & iFrmCode & "' and het.Ch_Qtr =" & iQtr & " and het.FinYear = " & gCurrentFinyear & " AND het.Challanid = '" & TranID & "' order by ChallanSerial.SerialNumber"
                    End If
                Else
                    ' Older layout branch. It mirrors the one above but reads headentrytaxdeposit.
                    If Len(Trim(TranID)) = 0 Then


                        If Len(FrmChallanParameter.TlsSearch.Text) > 0 Then

                            If (FrmChallanParameter.TlsSearchType.SelectedIndex = 1) Then
                                ' Older layout: the real ChequeNo, a cheque date blanked out when
                                ' it equals a fixed sentinel value, Penalty under its own name,
                                ' and a quarter filter on gCurrentQuarter instead of iQtr.
                                SQLStr = "SELECT org.OrgId, org.OrgName, ChallanSerial.SerialNumber, het.SectionCode, het.ChequeNo AS [Cheque No], het.ChallanNo AS [Challan No], CASE WHEN het.ChequeDate='01/01/1900' THEN '' ELSE het.ChequeDate END AS [Cheque Date], het.BSRCode AS [BSR Code], het.DateDeposit AS [Date of Deposit], het.BookEntry AS [Book Entry], het.TaxActuallyDeposited AS [Tax Actual Deposited], het.IncomeTax AS [Income Tax], het.Surcharge, (het.EducationCess + het.SHEC) as [EducationCess + SHEC], het.Interest, het.Others, het.Penalty, het.TotalAmount, het.Challanid FROM (OrganizationMaster AS org INNER JOIN headentrytaxdeposit AS het ON org.OrgId = het.Orgid) INNER JOIN ChallanSerial ON het.Challanid = ChallanSerial.ChallnID where het.orgid = '" & OrgID & "' and het.FormCode = '" & iFrmCode & "' and het.CH_Qtr = " & gCurrentQuarter & " and het.FinYear = " & gCurrentFinyear & " and het.ChallanNo = '" & Replace(FrmChallanParameter.TlsSearch.Text, "'", "''") & "' order by ChallanSerial.SerialNumber"

                            ElseIf (FrmChallanParameter.TlsSearchType.SelectedIndex = 2) Then
                                SQLStr = "SELECT org.OrgId, org.OrgName, ChallanSerial.SerialNumber, het.SectionCode, het.ChequeNo AS [Cheque No], het.ChallanNo AS [Challan No], CASE WHEN het.ChequeDate='01/01/1900' THEN '' ELSE het.ChequeDate END AS [Cheque Date], het.BSRCode AS [BSR Code], het.DateDeposit AS [Date of Deposit], het.BookEntry AS [Book Entry], het.TaxActuallyDeposited AS [Tax Actual Deposited], het.IncomeTax AS [Income Tax], het.Surcharge, (het.EducationCess + het.SHEC) as [EducationCess + SHEC], het.Interest, het.Others, het.Penalty, het.TotalAmount, het.Challanid FROM (OrganizationMaster AS org INNER JOIN headentrytaxdeposit AS het ON org.OrgId = het.Orgid) INNER JOIN ChallanSerial ON het.Challanid = ChallanSerial.ChallnID where het.orgid = '" & OrgID & "' and het.FormCode = '" & iFrmCode & "' and het.CH_Qtr = " & gCurrentQuarter & " and het.FinYear = " & gCurrentFinyear & " and het.ChequeNo = '" & Replace(FrmChallanParameter.TlsSearch.Text, "'", "''") & "' order by ChallanSerial.SerialNumber"
                            End If


                        Else
                            ' No search text: all challans for the organisation, form code,
                            ' current quarter and year.
                            SQLStr = "SELECT org.OrgId, org.OrgName, ChallanSerial.SerialNumber, het.SectionCode, het.ChequeNo AS [Cheque No], het.ChallanNo AS [Challan No], CASE WHEN het.ChequeDate='01/01/1900' THEN '' ELSE het.ChequeDate END AS [Cheque Date], het.BSRCode AS [BSR Code], het.DateDeposit AS [Date of Deposit], het.BookEntry AS [Book Entry], het.TaxActuallyDeposited AS [Tax Actual Deposited], het.IncomeTax AS [Income Tax], het.Surcharge, (het.EducationCess + het.SHEC) as [EducationCess + SHEC], het.Interest, het.Others, het.Penalty, het.TotalAmount, het.Challanid FROM (OrganizationMaster AS org INNER JOIN headentrytaxdeposit AS het ON org.OrgId = het.Orgid) INNER JOIN ChallanSerial ON het.Challanid = ChallanSerial.ChallnID where het.orgid = '" & OrgID & "' and het.FormCode = '" & iFrmCode & "' and het.CH_Qtr = " & gCurrentQuarter & " and het.FinYear = " & gCurrentFinyear & " order by ChallanSerial.SerialNumber"

                        End If
                    Else
                        ' One challan by Challanid, in the older layout.
                        SQLStr = "SELECT org.OrgId, org.OrgName, ChallanSerial.SerialNumber, het.SectionCode, het.ChequeNo AS [Cheque No], het.ChallanNo AS [Challan No], CASE WHEN het.ChequeDate='01/01/1900' THEN '' ELSE het.ChequeDate END AS [Cheque Date], het.BSRCode AS [BSR Code], het.DateDeposit AS [Date of Deposit], het.BookEntry AS [Book Entry], het.TaxActuallyDeposited AS [Tax Actual Deposited], het.IncomeTax AS [Income Tax], het.Surcharge, (het.EducationCess + het.SHEC) as [EducationCess + SHEC], het.Interest, het.Others, het.Penalty, het.TotalAmount, het.Challanid FROM (OrganizationMaster AS org INNER JOIN headentrytaxdeposit AS het ON org.OrgId = het.Orgid) INNER JOIN ChallanSerial ON het.Challanid = ChallanSerial.ChallnID where het.orgid = '" & OrgID & "' and het.FormCode = '" & iFrmCode & "' and het.CH_Qtr = " & gCurrentQuarter & " and het.FinYear = " & gCurrentFinyear & " AND het.Challanid = '" & TranID & "' order by ChallanSerial.SerialNumber"
                    End If
                End If


                Dim dt As DataTable = DataAccessLayer.ClsDLDataManager.getTable(SQLStr, True, False)
                ' DataSource is cleared and then bound to the new table. The column names used
                ' below are the query aliases, so renaming an alias in any query means changing
                ' these lookups as well.
                DgvMain.DataSource = Nothing
                DgvMain.DataSource = dt

                ' These lookups run before the column-count check, so they depend on the query
                ' having returned a result set with these names, even when it has no rows.
                Me.DgvMain.Columns("SerialNumber").HeaderText = "Serial Number"
                Me.DgvMain.Columns("SectionCode").HeaderText = "Section Code"
                Me.DgvMain.Columns("TotalAmount").HeaderText = "Total Amount"
                DgvMain.BestFitColumns(Telerik.WinControls.UI.BestFitColumnMode.AllCells)
                ' Below this point columns are hidden or formatted; OrgId, OrgName and Challanid
                ' stay in the grid but are hidden, and GetTranID still reads Challanid by
                ' position.
                If DgvMain.Columns.Count > 0 Then
                    Me.DgvMain.Columns("OrgID").IsVisible = False
                    Me.DgvMain.Columns("OrgName").IsVisible = False
                    Me.DgvMain.Columns("Challanid").IsVisible = False


                    ' Fees exists only in the newer layout and Penalty only in the older one, so
                    ' each is touched only in the matching branch. Looking either one up in the
                    ' other layout would fail.
                    If gCurrentFinyear >= 2013 Then
                        Me.DgvMain.Columns("Fees").IsVisible = True
                        Me.DgvMain.Columns("SectionCode").IsVisible = False
                        Me.DgvMain.Columns("Cheque No").IsVisible = False
                    Else
                        Me.DgvMain.Columns("Penalty").IsVisible = False
                        Me.DgvMain.Columns("SectionCode").IsVisible = True
                        Me.DgvMain.Columns("Cheque No").IsVisible = True
                    End If
                    ' Cheque Date is hidden in both layouts.
                    Me.DgvMain.Columns("Cheque Date").IsVisible = False
                    ' Column 6 is Cheque Date, counting OrgId as 0. Both layouts build it from a
                    ' string expression, so it may not bind as a date-time column and the cast can
                    ' throw; the empty Catch lets loading continue.
                    Try
                        CType(CType(Me.DgvMain.Columns.Item(6), Telerik.WinControls.UI.GridViewDataColumn), Telerik.WinControls.UI.GridViewDateTimeColumn).FormatString = "{0:d}"
                        CType(CType(Me.DgvMain.Columns.Item(6), Telerik.WinControls.UI.GridViewDataColumn), Telerik.WinControls.UI.GridViewDateTimeColumn).CustomFormat = "d"
                    Catch ex As Exception

                    End Try


                    ' Column 8 is Date of Deposit. The same cast-and-ignore pattern covers the
                    ' case where it does not bind as a date-time column.
                    Try
                        CType(CType(Me.DgvMain.Columns.Item(8), Telerik.WinControls.UI.GridViewDataColumn), Telerik.WinControls.UI.GridViewDateTimeColumn).FormatString = "{0:d}"
                        CType(CType(Me.DgvMain.Columns.Item(8), Telerik.WinControls.UI.GridViewDataColumn), Telerik.WinControls.UI.GridViewDateTimeColumn).CustomFormat = "d"
                    Catch ex As Exception

                    End Try

                End If

                ' Making the first row current gives GetTranID a row to read for the file list.
                If DgvMain.RowCount > 0 Then
                    DgvMain.CurrentRow = DgvMain.Rows(0)
                End If
            ' Deductee transactions for the quarter, joined to their challan serial, their
            ' deductee and their challan entry. The inner joins drop any transaction that lacks a
            ' matching row in any of those tables.
            Case AttachType.AnnexureI

                Select Case iQtr
                    Case 1
                        sQter = "(1,2,3)"
                    Case 2
                        sQter = "(4,5,6)"
                    Case 3
                        sQter = "(7,8,9)"
                    Case 4
                        sQter = "(10,11,12)"
                    Case Else
                        sQter = "(1,2,3)"
                End Select
                FY = gCurrentFinyear

                ' The newer tables (DeducteeTransactions2013 and HeadEntryTaxDeposit2013) add a
                ' computed Section Code column; the older layout has no section column.
                If FY >= 2013 Then

                    If Len(Trim(TranID)) = 0 Then


                        ' The search box is on FrmTransactionParameter. Type 1 is a name prefix
                        ' match, type 2 an exact PAN match, and type 3 a challan serial number.
                        If Len(FrmTransactionParameter.TlsSearch.Text) > 0 Then

                            If (FrmTransactionParameter.TlsSearchType.SelectedIndex = 1) Then

                                ' Section code 94I is relabelled according to Option1 ('6' and '7'
                                ' each give another label), and every other code passes through.
                                ' Rate is the sum of the four user rate fields; for example, 10 +
                                ' 0 + 2 + 1 gives 13. LIKE 'text%' matches names that begin with
                                ' the search text.
                                SQLStr = "SELECT cts.ChallanSerial, CASE WHEN Dt.SectionCode='94I' And DT.Option1='6' THEN '4IA' " _
                                        & "WHEN Dt.SectionCode='94I' And DT.Option1='7' THEN '4IB' " _
                                        & "ELSE Dt.SectionCode END AS [Section Code], DeducteeMaster.FirstName as [Name], DeducteeMaster.PAN, " _
                                        & "DT.DateAmountPaid AS [Date of Payment], DT.DateTaxDeducted AS [Date of Deduction], " _
                                        & "DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, DT.SurchargeAmtUser AS Surcharge, " _
                                        & "DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, " _
                                        & "DT.TotalTaxdeposited AS TotalTaxDeposited, (DT.TDSRateUser+DT.SurchargeRateUser+DT.ECRateUser+DT.SHECRateUser) AS Rate, " _
                                        & "DT.ReasonforNonDeduction AS [Reason for Lower],DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid FROM ((DeducteeTransactions2013 AS DT INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID) INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) INNER JOIN HeadEntryTaxDeposit2013 ON DT.Challanid = HeadEntryTaxDeposit2013.Challanid where HeadEntryTaxDeposit2013.CH_Qtr = " & gCurrentQuarter & " and DT.Orgid = '" & My.Settings.gCurrentOrgID & "' and HeadEntryTaxDeposit2013.Orgid = '" & OrgID & "' and DT.Finyear = " & gCurrentFinyear & " and DT.FormCode = '" & iFrmCode & "' and [DeducteeMaster.FirstName] LIKE '" & Replace(FrmTransactionParameter.TlsSearch.Text, "'", "''") & "%' order by cts.ChallanSerial"
                            ElseIf (FrmTransactionParameter.TlsSearchType.SelectedIndex = 2) Then
                                ' Exact PAN match, with single quotes in the search text doubled.
                                SQLStr = "SELECT cts.ChallanSerial, CASE WHEN Dt.SectionCode='94I' And DT.Option1='6' THEN '4IA' " _
                                        & "WHEN Dt.SectionCode='94I' And DT.Option1='7' THEN '4IB' " _
                                        & "ELSE Dt.SectionCode END AS [Section Code], DeducteeMaster.FirstName as [Name], DeducteeMaster.PAN, " _
                                        & "DT.DateAmountPaid AS [Date of Payment], DT.DateTaxDeducted AS [Date of Deduction], " _
                                        & "DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, DT.SurchargeAmtUser AS Surcharge, " _
                                        & "DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, " _
                                        & "DT.TotalTaxdeposited AS TotalTaxDeposited, (DT.TDSRateUser+DT.SurchargeRateUser+DT.ECRateUser+DT.SHECRateUser) AS Rate, " _
                                        & "DT.ReasonforNonDeduction AS [Reason for Lower],DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid FROM ((DeducteeTransactions2013 AS DT INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID) INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) INNER JOIN HeadEntryTaxDeposit2013 ON DT.Challanid = HeadEntryTaxDeposit2013.Challanid where HeadEntryTaxDeposit2013.CH_Qtr = " & gCurrentQuarter & " and DT.Orgid = '" & My.Settings.gCurrentOrgID & "' and HeadEntryTaxDeposit2013.Orgid = '" & OrgID & "' and DT.Finyear = " & gCurrentFinyear & " and DT.FormCode = '" & iFrmCode & "' and DeducteeMaster.PAN = '" & Replace(FrmTransactionParameter.TlsSearch.Text, "'", "''") & "' order by cts.ChallanSerial"
                            ElseIf (FrmTransactionParameter.TlsSearchType.SelectedIndex = 3) Then
                                ' Val reads the leading number from the text and stops at the
                                ' first character that cannot belong to it, so '12a' gives 12 and
                                ' 'abc' gives 0. The result is inserted unquoted as a number.
                                SQLStr = "SELECT cts.ChallanSerial, CASE WHEN Dt.SectionCode='94I' And DT.Option1='6' THEN '4IA' " _
                                       & "WHEN Dt.SectionCode='94I' And DT.Option1='7' THEN '4IB' " _
                                       & "ELSE Dt.SectionCode END AS [Section Code], DeducteeMaster.FirstName as [Name], DeducteeMaster.PAN, " _
                                       & "DT.DateAmountPaid AS [Date of Payment], DT.DateTaxDeducted AS [Date of Deduction], " _
                                       & "DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, DT.SurchargeAmtUser AS Surcharge, " _
                                       & "DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, " _
                                       & "DT.TotalTaxdeposited AS TotalTaxDeposited, (DT.TDSRateUser+DT.SurchargeRateUser+DT.ECRateUser+DT.SHECRateUser) AS Rate, " _
                                       & "DT.ReasonforNonDeduction AS [Reason for Lower],DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid FROM ((DeducteeTransactions2013 AS DT INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID) INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) INNER JOIN HeadEntryTaxDeposit2013 ON DT.Challanid = HeadEntryTaxDeposit2013.Challanid where HeadEntryTaxDeposit2013.CH_Qtr = " & gCurrentQuarter & " and DT.Orgid = '" & My.Settings.gCurrentOrgID & "' and HeadEntryTaxDeposit2013.Orgid = '" & OrgID & "' and DT.Finyear = " & gCurrentFinyear & " and DT.FormCode = '" & iFrmCode & "' and cts.ChallanSerial = " & Val(FrmTransactionParameter.TlsSearch.Text) & " order by cts.ChallanSerial"
                            End If


                        Else
                            ' No search text: every transaction of the organisation, quarter, year
                            ' and form code, ordered by challan serial.
                            SQLStr = "SELECT cts.ChallanSerial, CASE WHEN Dt.SectionCode='94I' And DT.Option1='6' THEN '4IA' " _
                                        & "WHEN Dt.SectionCode='94I' And DT.Option1='7' THEN '4IB' " _
                                        & "ELSE Dt.SectionCode END AS [Section Code], DeducteeMaster.FirstName as [Name], DeducteeMaster.PAN, " _
                                        & "DT.DateAmountPaid AS [Date of Payment], DT.DateTaxDeducted AS [Date of Deduction], " _
                                        & "DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, DT.SurchargeAmtUser AS Surcharge, " _
                                        & "DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, " _
                                        & "DT.TotalTaxdeposited AS TotalTaxDeposited, (DT.TDSRateUser+DT.SurchargeRateUser+DT.ECRateUser+DT.SHECRateUser) AS Rate, " _
                                        & "DT.ReasonforNonDeduction AS [Reason for Lower],DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid FROM ((DeducteeTransactions2013 AS DT INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID) INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) INNER JOIN HeadEntryTaxDeposit2013 ON DT.Challanid = HeadEntryTaxDeposit2013.Challanid where HeadEntryTaxDeposit2013.CH_Qtr = " & gCurrentQuarter & " and DT.Orgid = '" & My.Settings.gCurrentOrgID & "' and HeadEntryTaxDeposit2013.Orgid = '" & OrgID & "' and DT.Finyear = " & gCurrentFinyear & " and DT.FormCode = '" & iFrmCode & "' order by cts.ChallanSerial"
                        End If
                    Else

                        ' One transaction, selected by Transactionid compared as a quoted string.
                        SQLStr = "SELECT cts.ChallanSerial, CASE WHEN Dt.SectionCode='94I' And DT.Option1='6' THEN '4IA' " _
                                        & "WHEN Dt.SectionCode='94I' And DT.Option1='7' THEN '4IB' " _
                                        & "ELSE Dt.SectionCode END AS [Section Code], DeducteeMaster.FirstName as [Name], DeducteeMaster.PAN, " _
                                        & "DT.DateAmountPaid AS [Date of Payment], DT.DateTaxDeducted AS [Date of Deduction], " _
                                        & "DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, DT.SurchargeAmtUser AS Surcharge, " _
                                        & "DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, " _
                                        & "DT.TotalTaxdeposited AS TotalTaxDeposited, (DT.TDSRateUser+DT.SurchargeRateUser+DT.ECRateUser+DT.SHECRateUser) AS Rate, " _
                                        & "DT.ReasonforNonDeduction AS [Reason for Lower],DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid FROM ((DeducteeTransactions2013 AS DT INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID) INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) INNER JOIN HeadEntryTaxDeposit2013 ON DT.Challanid = HeadEntryTaxDeposit2013.Challanid where HeadEntryTaxDeposit2013.CH_Qtr = " & gCurrentQuarter & " and DT.Orgid = '" & My.Settings.gCurrentOrgID & "' and HeadEntryTaxDeposit2013.Orgid = '" & OrgID & "' and DT.Finyear = " & gCurrentFinyear & " and DT.FormCode = '" & iFrmCode & "' AND DT.Transactionid = '" & TranID & "' order by cts.ChallanSerial"

                    End If
                Else

                    ' Older tables with the same filters and search types, but without the Section
                    ' Code column.
                    If Len(Trim(TranID)) = 0 Then


                        If Len(FrmTransactionParameter.TlsSearch.Text) > 0 Then

                            If (FrmTransactionParameter.TlsSearchType.SelectedIndex = 1) Then
                                ' Name prefix search against the older DeducteeTransactions and
                                ' HeadEntryTaxDeposit tables.
                                SQLStr = "SELECT cts.ChallanSerial, DeducteeMaster.FirstName as [Name], DeducteeMaster.PAN, " _
                                        & "DT.DateAmountPaid AS [Date of Payment], DT.DateTaxDeducted AS [Date of Deduction], " _
                                        & "DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, DT.SurchargeAmtUser AS Surcharge, " _
                                        & "DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, " _
                                        & "DT.TotalTaxdeposited AS TotalTaxDeposited, (DT.TDSRateUser+DT.SurchargeRateUser+DT.ECRateUser+DT.SHECRateUser) AS Rate, " _
                                        & "DT.ReasonforNonDeduction AS [Reason for Lower],DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid FROM ((DeducteeTransactions AS DT INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID) INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) INNER JOIN HeadEntryTaxDeposit ON DT.Challanid = HeadEntryTaxDeposit.Challanid where HeadEntryTaxDeposit.CH_Qtr = " & gCurrentQuarter & " and DT.Orgid = '" & My.Settings.gCurrentOrgID & "' and HeadEntryTaxDeposit.Orgid = '" & OrgID & "' and DT.Finyear = " & gCurrentFinyear & " and DT.FormCode = '" & iFrmCode & "' and [DeducteeMaster.FirstName] LIKE '" & Replace(FrmTransactionParameter.TlsSearch.Text, "'", "''") & "%' order by cts.ChallanSerial"
                            ElseIf (FrmTransactionParameter.TlsSearchType.SelectedIndex = 2) Then
                                SQLStr = "SELECT cts.ChallanSerial, DeducteeMaster.FirstName as [Name], DeducteeMaster.PAN, " _
                                        & "DT.DateAmountPaid AS [Date of Payment], DT.DateTaxDeducted AS [Date of Deduction], " _
                                        & "DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, DT.SurchargeAmtUser AS Surcharge, " _
                                        & "DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, " _
                                        & "DT.TotalTaxdeposited AS TotalTaxDeposited, (DT.TDSRateUser+DT.SurchargeRateUser+DT.ECRateUser+DT.SHECRateUser) AS Rate, " _
                                        & "DT.ReasonforNonDeduction AS [Reason for Lower],DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid FROM ((DeducteeTransactions AS DT INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID) INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) INNER JOIN HeadEntryTaxDeposit ON DT.Challanid = HeadEntryTaxDeposit.Challanid where HeadEntryTaxDeposit.CH_Qtr = " & gCurrentQuarter & " and DT.Orgid = '" & My.Settings.gCurrentOrgID & "' and HeadEntryTaxDeposit.Orgid = '" & OrgID & "' and DT.Finyear = " & gCurrentFinyear & " and DT.FormCode = '" & iFrmCode & "' and DeducteeMaster.PAN = '" & Replace(FrmTransactionParameter.TlsSearch.Text, "'", "''") & "' order by cts.ChallanSerial"
                            ElseIf (FrmTransactionParameter.TlsSearchType.SelectedIndex = 3) Then
                                ' Challan serial search; Val turns non-numeric text into 0.
                                SQLStr = "SELECT cts.ChallanSerial, DeducteeMaster.FirstName as [Name], DeducteeMaster.PAN, " _
                                       & "DT.DateAmountPaid AS [Date of Payment], DT.DateTaxDeducted AS [Date of Deduction], " _
                                       & "DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, DT.SurchargeAmtUser AS Surcharge, " _
                                       & "DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, " _
                                       & "DT.TotalTaxdeposited AS TotalTaxDeposited, (DT.TDSRateUser+DT.SurchargeRateUser+DT.ECRateUser+DT.SHECRateUser) AS Rate, " _
                                       & "DT.ReasonforNonDeduction AS [Reason for Lower],DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid FROM ((DeducteeTransactions AS DT INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID) INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) INNER JOIN HeadEntryTaxDeposit ON DT.Challanid = HeadEntryTaxDeposit.Challanid where HeadEntryTaxDeposit.CH_Qtr = " & gCurrentQuarter & " and DT.Orgid = '" & My.Settings.gCurrentOrgID & "' and HeadEntryTaxDeposit.Orgid = '" & OrgID & "' and DT.Finyear = " & gCurrentFinyear & " and DT.FormCode = '" & iFrmCode & "' and cts.ChallanSerial = " & Val(FrmTransactionParameter.TlsSearch.Text) & " order by cts.ChallanSerial"
                            End If

                        Else
                            SQLStr = "SELECT cts.ChallanSerial, DeducteeMaster.FirstName as [Name], DeducteeMaster.PAN, " _
                                        & "DT.DateAmountPaid AS [Date of Payment], DT.DateTaxDeducted AS [Date of Deduction], " _
                                        & "DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, DT.SurchargeAmtUser AS Surcharge, " _
                                        & "DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, " _
                                        & "DT.TotalTaxdeposited AS TotalTaxDeposited, (DT.TDSRateUser+DT.SurchargeRateUser+DT.ECRateUser+DT.SHECRateUser) AS Rate, " _
                                        & "DT.ReasonforNonDeduction AS [Reason for Lower],DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid FROM ((DeducteeTransactions AS DT INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID) INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) INNER JOIN HeadEntryTaxDeposit ON DT.Challanid = HeadEntryTaxDeposit.Challanid where HeadEntryTaxDeposit.CH_Qtr = " & gCurrentQuarter & " and DT.Orgid = '" & My.Settings.gCurrentOrgID & "' and HeadEntryTaxDeposit.Orgid = '" & OrgID & "' and DT.Finyear = " & gCurrentFinyear & " and DT.FormCode = '" & iFrmCode & "' order by cts.ChallanSerial"

                        End If
                    Else

                        SQLStr = "SELECT cts.ChallanSerial, DeducteeMaster.FirstName as [Name], DeducteeMaster.PAN, " _
                                        & "DT.DateAmountPaid AS [Date of Payment], DT.DateTaxDeducted AS [Date of Deduction], " _
                                        & "DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, DT.SurchargeAmtUser AS Surcharge, " _
                                        & "DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, " _
                                        & "DT.TotalTaxdeposited AS TotalTaxDeposited, (DT.TDSRateUser+DT.SurchargeRateUser+DT.ECRateUser+DT.SHECRateUser) AS Rate, " _
                                        & "DT.ReasonforNonDeduction AS [Reason for Lower],DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid FROM ((DeducteeTransactions AS DT INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID) INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) INNER JOIN HeadEntryTaxDeposit ON DT.Challanid = HeadEntryTaxDeposit.Challanid where HeadEntryTaxDeposit.CH_Qtr = " & gCurrentQuarter & " and DT.Orgid = '" & My.Settings.gCurrentOrgID & "' and HeadEntryTaxDeposit.Orgid = '" & OrgID & "' and DT.Finyear = " & gCurrentFinyear & " and DT.FormCode = '" & iFrmCode & "' AND DT.Transactionid = '" & TranID & "' order by cts.ChallanSerial"
                    End If

                End If


                ' The header texts, hidden ids and date formats below apply to both layouts, so
                ' this setup runs without a year test.
                Dim dt As DataTable = DataAccessLayer.ClsDLDataManager.getTable(SQLStr, True, False)
                DgvMain.DataSource = Nothing
                DgvMain.DataSource = dt

                Me.DgvMain.Columns("TotalTaxDeducted").HeaderText = "Total Tax Deducted"
                Me.DgvMain.Columns("TotalTaxDeposited").HeaderText = "Total Tax Deposited"
                Me.DgvMain.Columns("ChallanSerial").HeaderText = "Challan Serial"
                DgvMain.BestFitColumns(Telerik.WinControls.UI.BestFitColumnMode.AllCells)
                ' DeducteeId and Transactionid stay in the grid while hidden, and GetTranID reads
                ' Transactionid from the current row.
                Me.DgvMain.Columns("DeducteeID").IsVisible = False
                Me.DgvMain.Columns("Transactionid").IsVisible = False


                ' Both date columns are cast directly, with no Try, so these lines rely on the
                ' dates binding as date-time columns. The short date pattern "d" follows the
                ' current culture.
                CType(Me.DgvMain.Columns("Date of Deduction"), Telerik.WinControls.UI.GridViewDateTimeColumn).Format = Windows.Forms.DateTimePickerFormat.Custom
                CType(CType(Me.DgvMain.Columns.Item("Date of Deduction"), Telerik.WinControls.UI.GridViewDataColumn), Telerik.WinControls.UI.GridViewDateTimeColumn).FormatString = "{0:d}"
                CType(Me.DgvMain.Columns.Item("Date of Deduction"), Telerik.WinControls.UI.GridViewDateTimeColumn).CustomFormat = "d"

                CType(Me.DgvMain.Columns("Date of Payment"), Telerik.WinControls.UI.GridViewDateTimeColumn).Format = Windows.Forms.DateTimePickerFormat.Custom
                CType(CType(Me.DgvMain.Columns.Item("Date of Payment"), Telerik.WinControls.UI.GridViewDataColumn), Telerik.WinControls.UI.GridViewDateTimeColumn).FormatString = "{0:d}"
                CType(Me.DgvMain.Columns.Item("Date of Payment"), Telerik.WinControls.UI.GridViewDateTimeColumn).CustomFormat = "d"

                ' The first row becomes current so the file list has a record to show.
                If DgvMain.RowCount > 0 Then
                    DgvMain.CurrentRow = DgvMain.Rows(0)
                End If


            ' Salary rows from EmployeesalaryDetails for the whole financial year. The quarter
            ' plays no part in the query, and only rows with fld1a above zero appear.
            Case AttachType.AnnexureII

                Select Case iQtr
                    Case 1
                        sQter = "(1,2,3)"
                    Case 2
                        sQter = "(4,5,6)"
                    Case 3
                        sQter = "(7,8,9)"
                    Case 4
                        sQter = "(10,11,12)"
                    Case Else
                        sQter = "(1,2,3)"
                End Select

                If Len(Trim(TranID)) = 0 Then


                    ' The search box is on FrmEditSalary. Type 1 matches DeducteeCode as a number,
                    ' and types 2 and 3 are substring matches ('%text%') on name and PAN.
                    If Len(FrmEditSalary.TlsSearch.Text) > 0 Then

                        If (FrmEditSalary.TlsSearchType.SelectedIndex = 1) Then

                            ' Val makes the code numeric, so '0042' becomes 42 and non-numeric
                            ' text becomes 0.
                            SQLStr = "SELECT DeducteeMaster.FirstName, DeducteeMaster.PAN, DeducteeMaster.Designation, DeducteeMaster.DateofJoining, DeducteeMaster.RetirementDate, EmployeesalaryDetails.fld1a as [Total Amount of Salary], EmployeesalaryDetails.fld1b as [Value of Perquisite U/s 17(2)], EmployeesalaryDetails.fld1c as [Profits in lieu of salary under Section 17(3)], EmployeesalaryDetails.fld2 as [Allowance to the Extent exempt U/s 10], EmployeesalaryDetails.fld4b as [Total Deduction U/s 16(ii)], EmployeesalaryDetails.fld4c as [Total Deduction U/s 16(iii)], EmployeesalaryDetails.fld6 as [Income Chargeable under the Head Salaries], EmployeesalaryDetails.fld7 as [Income (Including loss from HP)], EmployeesalaryDetails.fld8 as [Gross Total Income], EmployeesalaryDetails.fld10 as [Total amount deductible under Chapter VI-A], EmployeesalaryDetails.fld11 as [Total Taxable Income], EmployeesalaryDetails.fld12 as [Total Tax (Income tax on total Income], EmployeesalaryDetails.surcharge as [Surcharge], Round((EmployeesalaryDetails.Ecess + EmployeesalaryDetails.SHEC),2) as [Education Cess and SHEC], EmployeesalaryDetails.fld13III as [Relief Under Section89], EmployeesalaryDetails.fld15 as [Net Tax Payable], EmployeesalaryDetails.fld16 as [Tax Deducted at Source for the whole year], EmployeesalaryDetails.fld17 as [Shortfall in Tax deduction/Excess tax deduction],EmployeesalaryDetails.Empid, EmployeesalaryDetails.Salaryid FROM DeducteeMaster INNER JOIN EmployeesalaryDetails ON DeducteeMaster.DeducteeID = EmployeesalaryDetails.Empid where EmployeesalaryDetails.orgid = '" & OrgID & "' and EmployeesalaryDetails.finyear = " & gCurrentFinyear & " and fld1a > 0 and DeducteeMaster.DeducteeCode = " & Val(FrmEditSalary.TlsSearch.Text) & ""
                        ElseIf (FrmEditSalary.TlsSearchType.SelectedIndex = 2) Then
                            ' Name substring search; single quotes are doubled before the text
                            ' goes into the LIKE pattern.
                            SQLStr = "SELECT DeducteeMaster.FirstName, DeducteeMaster.PAN, DeducteeMaster.Designation, DeducteeMaster.DateofJoining, DeducteeMaster.RetirementDate, EmployeesalaryDetails.fld1a as [Total Amount of Salary], EmployeesalaryDetails.fld1b as [Value of Perquisite U/s 17(2)], EmployeesalaryDetails.fld1c as [Profits in lieu of salary under Section 17(3)], EmployeesalaryDetails.fld2 as [Allowance to the Extent exempt U/s 10], EmployeesalaryDetails.fld4b as [Total Deduction U/s 16(ii)], EmployeesalaryDetails.fld4c as [Total Deduction U/s 16(iii)], EmployeesalaryDetails.fld6 as [Income Chargeable under the Head Salaries], EmployeesalaryDetails.fld7 as [Income (Including loss from HP)], EmployeesalaryDetails.fld8 as [Gross Total Income], EmployeesalaryDetails.fld10 as [Total amount deductible under Chapter VI-A], EmployeesalaryDetails.fld11 as [Total Taxable Income], EmployeesalaryDetails.fld12 as [Total Tax (Income tax on total Income], EmployeesalaryDetails.surcharge as [Surcharge], Round((EmployeesalaryDetails.Ecess + EmployeesalaryDetails.SHEC),2) as [Education Cess and SHEC], EmployeesalaryDetails.fld13III as [Relief Under Section89], EmployeesalaryDetails.fld15 as [Net Tax Payable], EmployeesalaryDetails.fld16 as [Tax Deducted at Source for the whole year], EmployeesalaryDetails.fld17 as [Shortfall in Tax deduction/Excess tax deduction],EmployeesalaryDetails.Empid, EmployeesalaryDetails.Salaryid FROM DeducteeMaster INNER JOIN EmployeesalaryDetails ON DeducteeMaster.DeducteeID = EmployeesalaryDetails.Empid where EmployeesalaryDetails.orgid = '" & OrgID & "' and EmployeesalaryDetails.finyear = " & gCurrentFinyear & " and fld1a > 0 and DeducteeMaster.FirstName like '%" & Replace(FrmEditSalary.TlsSearch.Text, "'", "''") & "%'"
                        ElseIf (FrmEditSalary.TlsSearchType.SelectedIndex = 3) Then
                            SQLStr = "SELECT DeducteeMaster.FirstName, DeducteeMaster.PAN, DeducteeMaster.Designation, DeducteeMaster.DateofJoining, DeducteeMaster.RetirementDate, EmployeesalaryDetails.fld1a as [Total Amount of Salary], EmployeesalaryDetails.fld1b as [Value of Perquisite U/s 17(2)], EmployeesalaryDetails.fld1c as [Profits in lieu of salary under Section 17(3)], EmployeesalaryDetails.fld2 as [Allowance to the Extent exempt U/s 10], EmployeesalaryDetails.fld4b as [Total Deduction U/s 16(ii)], EmployeesalaryDetails.fld4c as [Total Deduction U/s 16(iii)], EmployeesalaryDetails.fld6 as [Income Chargeable under the Head Salaries], EmployeesalaryDetails.fld7 as [Income (Including loss from HP)], EmployeesalaryDetails.fld8 as [Gross Total Income], EmployeesalaryDetails.fld10 as [Total amount deductible under Chapter VI-A], EmployeesalaryDetails.fld11 as [Total Taxable Income], EmployeesalaryDetails.fld12 as [Total Tax (Income tax on total Income], EmployeesalaryDetails.surcharge as [Surcharge], Round((EmployeesalaryDetails.Ecess + EmployeesalaryDetails.SHEC),2) as [Education Cess and SHEC], EmployeesalaryDetails.fld13III as [Relief Under Section89], EmployeesalaryDetails.fld15 as [Net Tax Payable], EmployeesalaryDetails.fld16 as [Tax Deducted at Source for the whole year], EmployeesalaryDetails.fld17 as [Shortfall in Tax deduction/Excess tax deduction],EmployeesalaryDetails.Empid, EmployeesalaryDetails.Salaryid FROM DeducteeMaster INNER JOIN EmployeesalaryDetails ON DeducteeMaster.DeducteeID = EmployeesalaryDetails.Empid where EmployeesalaryDetails.orgid = '" & OrgID & "' and EmployeesalaryDetails.finyear = " & gCurrentFinyear & " and fld1a > 0 and DeducteeMaster.PAN like '%" & Replace(FrmEditSalary.TlsSearch.Text, "'", "''") & "%'"
                        End If


                    Else
                        ' No search text: every salary row with fld1a above zero for the
                        ' organisation and year.
                        SQLStr = "SELECT DeducteeMaster.FirstName, DeducteeMaster.PAN, DeducteeMaster.Designation, DeducteeMaster.DateofJoining, DeducteeMaster.RetirementDate, EmployeesalaryDetails.fld1a as [Total Amount of Salary], EmployeesalaryDetails.fld1b as [Value of Perquisite U/s 17(2)], EmployeesalaryDetails.fld1c as [Profits in lieu of salary under Section 17(3)], EmployeesalaryDetails.fld2 as [Allowance to the Extent exempt U/s 10], EmployeesalaryDetails.fld4b as [Total Deduction U/s 16(ii)], EmployeesalaryDetails.fld4c as [Total Deduction U/s 16(iii)], EmployeesalaryDetails.fld6 as [Income Chargeable under the Head Salaries], EmployeesalaryDetails.fld7 as [Income (Including loss from HP)], EmployeesalaryDetails.fld8 as [Gross Total Income], EmployeesalaryDetails.fld10 as [Total amount deductible under Chapter VI-A], EmployeesalaryDetails.fld11 as [Total Taxable Income], EmployeesalaryDetails.fld12 as [Total Tax (Income tax on total Income], EmployeesalaryDetails.surcharge as [Surcharge], Round((EmployeesalaryDetails.Ecess + EmployeesalaryDetails.SHEC),2) as [Education Cess and SHEC], EmployeesalaryDetails.fld13III as [Relief Under Section89], EmployeesalaryDetails.fld15 as [Net Tax Payable], EmployeesalaryDetails.fld16 as [Tax Deducted at Source for the whole year], EmployeesalaryDetails.fld17 as [Shortfall in Tax deduction/Excess tax deduction],EmployeesalaryDetails.Empid, EmployeesalaryDetails.Salaryid FROM DeducteeMaster INNER JOIN EmployeesalaryDetails ON DeducteeMaster.DeducteeID = EmployeesalaryDetails.Empid where EmployeesalaryDetails.orgid = '" & OrgID & "' and EmployeesalaryDetails.finyear = " & gCurrentFinyear & " and fld1a > 0"

                    End If
                Else
                    ' A single salary row by Salaryid. The fld1a > 0 filter still applies, so a
                    ' record whose fld1a is zero gives an empty grid.
                    SQLStr = "SELECT DeducteeMaster.FirstName, DeducteeMaster.PAN, DeducteeMaster.Designation, DeducteeMaster.DateofJoining, DeducteeMaster.RetirementDate, EmployeesalaryDetails.fld1a as [Total Amount of Salary], EmployeesalaryDetails.fld1b as [Value of Perquisite U/s 17(2)], EmployeesalaryDetails.fld1c as [Profits in lieu of salary under Section 17(3)], EmployeesalaryDetails.fld2 as [Allowance to the Extent exempt U/s 10], EmployeesalaryDetails.fld4b as [Total Deduction U/s 16(ii)], EmployeesalaryDetails.fld4c as [Total Deduction U/s 16(iii)], EmployeesalaryDetails.fld6 as [Income Chargeable under the Head Salaries], EmployeesalaryDetails.fld7 as [Income (Including loss from HP)], EmployeesalaryDetails.fld8 as [Gross Total Income], EmployeesalaryDetails.fld10 as [Total amount deductible under Chapter VI-A], EmployeesalaryDetails.fld11 as [Total Taxable Income], EmployeesalaryDetails.fld12 as [Total Tax (Income tax on total Income], EmployeesalaryDetails.surcharge as [Surcharge], Round((EmployeesalaryDetails.Ecess + EmployeesalaryDetails.SHEC),2) as [Education Cess and SHEC], EmployeesalaryDetails.fld13III as [Relief Under Section89], EmployeesalaryDetails.fld15 as [Net Tax Payable], EmployeesalaryDetails.fld16 as [Tax Deducted at Source for the whole year], EmployeesalaryDetails.fld17 as [Shortfall in Tax deduction/Excess tax deduction],EmployeesalaryDetails.Empid, EmployeesalaryDetails.Salaryid FROM DeducteeMaster INNER JOIN EmployeesalaryDetails ON DeducteeMaster.DeducteeID = EmployeesalaryDetails.Empid where EmployeesalaryDetails.orgid = '" & OrgID & "' and EmployeesalaryDetails.finyear = " & gCurrentFinyear & " and fld1a > 0 and EmployeesalaryDetails.Salaryid = '" & TranID & "'"
                End If


                ' The new table is bound after the old source is cleared; the formatting below
                ' finds columns by their names.
                Dim dt As DataTable = DataAccessLayer.ClsDLDataManager.getTable(SQLStr, True, False)
                DgvMain.DataSource = Nothing
                DgvMain.DataSource = dt
                ' DateofJoining and RetirementDate are found by name and cast directly, so they
                ' need to bind as date-time columns.
                CType(CType(Me.DgvMain.Columns.Item("DateofJoining"), Telerik.WinControls.UI.GridViewDataColumn), Telerik.WinControls.UI.GridViewDateTimeColumn).FormatString = "{0:d}"
                CType(Me.DgvMain.Columns.Item("DateofJoining"), Telerik.WinControls.UI.GridViewDateTimeColumn).CustomFormat = "d"

                CType(CType(Me.DgvMain.Columns.Item("RetirementDate"), Telerik.WinControls.UI.GridViewDataColumn), Telerik.WinControls.UI.GridViewDateTimeColumn).FormatString = "{0:d}"
                CType(Me.DgvMain.Columns.Item("RetirementDate"), Telerik.WinControls.UI.GridViewDateTimeColumn).CustomFormat = "d"

                DgvMain.BestFitColumns(Telerik.WinControls.UI.BestFitColumnMode.AllCells)
                ' Column 4 is RetirementDate (FirstName is 0), so it is hidden after being
                ' formatted above. Empid and Salaryid are hidden too, and GetTranID reads
                ' Salaryid.
                If DgvMain.ColumnCount > 0 Then
                    Me.DgvMain.Columns(4).IsVisible = False
                    Me.DgvMain.Columns("Empid").IsVisible = False
                    Me.DgvMain.Columns("Salaryid").IsVisible = False
                End If


                If DgvMain.RowCount > 0 Then
                    DgvMain.CurrentRow = DgvMain.Rows(0)
                End If


            ' Pension rows. They have the same shape as the salary branch but come from
            ' EmployeePensionDetails, and GetTranID again reads Salaryid.
            Case AttachType.AnnexureIII

                Select Case iQtr
                    Case 1
                        sQter = "(1,2,3)"
                    Case 2
                        sQter = "(4,5,6)"
                    Case 3
                        sQter = "(7,8,9)"
                    Case 4
                        sQter = "(10,11,12)"
                    Case Else
                        sQter = "(1,2,3)"
                End Select

                ' Same selection rules as the salary branch, with the search box again taken from
                ' FrmEditSalary.
                If Len(Trim(TranID)) = 0 Then


                    If Len(FrmEditSalary.TlsSearch.Text) > 0 Then

                        If (FrmEditSalary.TlsSearchType.SelectedIndex = 1) Then
                            ' Deductee code search; the text is made numeric with Val and inserted
                            ' unquoted.
                            SQLStr = "SELECT DeducteeMaster.FirstName, DeducteeMaster.PAN, DeducteeMaster.Designation, DeducteeMaster.DateofJoining, DeducteeMaster.RetirementDate, EmployeePensionDetails.fld1a as [Total Amount of Salary], EmployeePensionDetails.fld1b as [Value of Perquisite U/s 17(2)], EmployeePensionDetails.fld1c as [Profits in lieu of salary under Section 17(3)], EmployeePensionDetails.fld2 as [Allowance to the Extent exempt U/s 10], EmployeePensionDetails.fld4b as [Total Deduction U/s 16(ii)], EmployeePensionDetails.fld4c as [Total Deduction U/s 16(iii)], EmployeePensionDetails.fld6 as [Income Chargeable under the Head Salaries], EmployeePensionDetails.fld7 as [Income (Including loss from HP)], EmployeePensionDetails.fld8 as [Gross Total Income], EmployeePensionDetails.fld10 as [Total amount deductible under Chapter VI-A], EmployeePensionDetails.fld11 as [Total Taxable Income], EmployeePensionDetails.fld12 as [Total Tax (Income tax on total Income], EmployeePensionDetails.surcharge as [Surcharge], Round((EmployeePensionDetails.Ecess + EmployeePensionDetails.SHEC),2) as [Education Cess and SHEC], EmployeePensionDetails.fld13III as [Relief Under Section89], EmployeePensionDetails.fld15 as [Net Tax Payable], EmployeePensionDetails.fld16 as [Tax Deducted at Source for the whole year], EmployeePensionDetails.fld17 as [Shortfall in Tax deduction/Excess tax deduction],EmployeePensionDetails.Empid, EmployeePensionDetails.Salaryid FROM DeducteeMaster INNER JOIN EmployeePensionDetails ON DeducteeMaster.DeducteeID = EmployeePensionDetails.Empid where EmployeePensionDetails.orgid = '" & OrgID & "' and EmployeePensionDetails.finyear = " & gCurrentFinyear & " and fld1a > 0 and DeducteeMaster.DeducteeCode = " & Val(FrmEditSalary.TlsSearch.Text) & ""
                        ElseIf (FrmEditSalary.TlsSearchType.SelectedIndex = 2) Then
                            SQLStr = "SELECT DeducteeMaster.FirstName, DeducteeMaster.PAN, DeducteeMaster.Designation, DeducteeMaster.DateofJoining, DeducteeMaster.RetirementDate, EmployeePensionDetails.fld1a as [Total Amount of Salary], EmployeePensionDetails.fld1b as [Value of Perquisite U/s 17(2)], EmployeePensionDetails.fld1c as [Profits in lieu of salary under Section 17(3)], EmployeePensionDetails.fld2 as [Allowance to the Extent exempt U/s 10], EmployeePensionDetails.fld4b as [Total Deduction U/s 16(ii)], EmployeePensionDetails.fld4c as [Total Deduction U/s 16(iii)], EmployeePensionDetails.fld6 as [Income Chargeable under the Head Salaries], EmployeePensionDetails.fld7 as [Income (Including loss from HP)], EmployeePensionDetails.fld8 as [Gross Total Income], EmployeePensionDetails.fld10 as [Total amount deductible under Chapter VI-A], EmployeePensionDetails.fld11 as [Total Taxable Income], EmployeePensionDetails.fld12 as [Total Tax (Income tax on total Income], EmployeePensionDetails.surcharge as [Surcharge], Round((EmployeePensionDetails.Ecess + EmployeePensionDetails.SHEC),2) as [Education Cess and SHEC], EmployeePensionDetails.fld13III as [Relief Under Section89], EmployeePensionDetails.fld15 as [Net Tax Payable], EmployeePensionDetails.fld16 as [Tax Deducted at Source for the whole year], EmployeePensionDetails.fld17 as [Shortfall in Tax deduction/Excess tax deduction],EmployeePensionDetails.Empid, EmployeePensionDetails.Salaryid FROM DeducteeMaster INNER JOIN EmployeePensionDetails ON DeducteeMaster.DeducteeID = EmployeePensionDetails.Empid where EmployeePensionDetails.orgid = '" & OrgID & "' and EmployeePensionDetails.finyear = " & gCurrentFinyear & " and fld1a > 0 and DeducteeMaster.FirstName like '%" & Replace(FrmEditSalary.TlsSearch.Text, "'", "''") & "%'"
                        ElseIf (FrmEditSalary.TlsSearchType.SelectedIndex = 3) Then
                            SQLStr = "SELECT DeducteeMaster.FirstName, DeducteeMaster.PAN, DeducteeMaster.Designation, DeducteeMaster.DateofJoining, DeducteeMaster.RetirementDate, EmployeePensionDetails.fld1a as [Total Amount of Salary], EmployeePensionDetails.fld1b as [Value of Perquisite U/s 17(2)], EmployeePensionDetails.fld1c as [Profits in lieu of salary under Section 17(3)], EmployeePensionDetails.fld2 as [Allowance to the Extent exempt U/s 10], EmployeePensionDetails.fld4b as [Total Deduction U/s 16(ii)], EmployeePensionDetails.fld4c as [Total Deduction U/s 16(iii)], EmployeePensionDetails.fld6 as [Income Chargeable under the Head Salaries], EmployeePensionDetails.fld7 as [Income (Including loss from HP)], EmployeePensionDetails.fld8 as [Gross Total Income], EmployeePensionDetails.fld10 as [Total amount deductible under Chapter VI-A], EmployeePensionDetails.fld11 as [Total Taxable Income], EmployeePensionDetails.fld12 as [Total Tax (Income tax on total Income], EmployeePensionDetails.surcharge as [Surcharge], Round((EmployeePensionDetails.Ecess + EmployeePensionDetails.SHEC),2) as [Education Cess and SHEC], EmployeePensionDetails.fld13III as [Relief Under Section89], EmployeePensionDetails.fld15 as [Net Tax Payable], EmployeePensionDetails.fld16 as [Tax Deducted at Source for the whole year], EmployeePensionDetails.fld17 as [Shortfall in Tax deduction/Excess tax deduction],EmployeePensionDetails.Empid, EmployeePensionDetails.Salaryid FROM DeducteeMaster INNER JOIN EmployeePensionDetails ON DeducteeMaster.DeducteeID = EmployeePensionDetails.Empid where EmployeePensionDetails.orgid = '" & OrgID & "' and EmployeePensionDetails.finyear = " & gCurrentFinyear & " and fld1a > 0 and DeducteeMaster.PAN like '%" & Replace(FrmEditSalary.TlsSearch.Text, "'", "''") & "%'"
                        End If
                    Else
                        SQLStr = "SELECT DeducteeMaster.FirstName, DeducteeMaster.PAN, DeducteeMaster.Designation, DeducteeMaster.DateofJoining, DeducteeMaster.RetirementDate, EmployeePensionDetails.fld1a as [Total Amount of Salary], EmployeePensionDetails.fld1b as [Value of Perquisite U/s 17(2)], EmployeePensionDetails.fld1c as [Profits in lieu of salary under Section 17(3)], EmployeePensionDetails.fld2 as [Allowance to the Extent exempt U/s 10], EmployeePensionDetails.fld4b as [Total Deduction U/s 16(ii)], EmployeePensionDetails.fld4c as [Total Deduction U/s 16(iii)], EmployeePensionDetails.fld6 as [Income Chargeable under the Head Salaries], EmployeePensionDetails.fld7 as [Income (Including loss from HP)], EmployeePensionDetails.fld8 as [Gross Total Income], EmployeePensionDetails.fld10 as [Total amount deductible under Chapter VI-A], EmployeePensionDetails.fld11 as [Total Taxable Income], EmployeePensionDetails.fld12 as [Total Tax (Income tax on total Income], EmployeePensionDetails.surcharge as [Surcharge], Round((EmployeePensionDetails.Ecess + EmployeePensionDetails.SHEC),2) as [Education Cess and SHEC], EmployeePensionDetails.fld13III as [Relief Under Section89], EmployeePensionDetails.fld15 as [Net Tax Payable], EmployeePensionDetails.fld16 as [Tax Deducted at Source for the whole year], EmployeePensionDetails.fld17 as [Shortfall in Tax deduction/Excess tax deduction],EmployeePensionDetails.Empid, EmployeePensionDetails.Salaryid FROM DeducteeMaster INNER JOIN EmployeePensionDetails ON DeducteeMaster.DeducteeID = EmployeePensionDetails.Empid where EmployeePensionDetails.orgid = '" & OrgID & "' and EmployeePensionDetails.finyear = " & gCurrentFinyear & " and fld1a > 0"

                    End If
                Else
                    SQLStr = "SELECT DeducteeMaster.FirstName, DeducteeMaster.PAN, DeducteeMaster.Designation, DeducteeMaster.DateofJoining, DeducteeMaster.RetirementDate, EmployeePensionDetails.fld1a as [Total Amount of Salary], EmployeePensionDetails.fld1b as [Value of Perquisite U/s 17(2)], EmployeePensionDetails.fld1c as [Profits in lieu of salary under Section 17(3)], EmployeePensionDetails.fld2 as [Allowance to the Extent exempt U/s 10], EmployeePensionDetails.fld4b as [Total Deduction U/s 16(ii)], EmployeePensionDetails.fld4c as [Total Deduction U/s 16(iii)], EmployeePensionDetails.fld6 as [Income Chargeable under the Head Salaries], EmployeePensionDetails.fld7 as [Income (Including loss from HP)], EmployeePensionDetails.fld8 as [Gross Total Income], EmployeePensionDetails.fld10 as [Total amount deductible under Chapter VI-A], EmployeePensionDetails.fld11 as [Total Taxable Income], EmployeePensionDetails.fld12 as [Total Tax (Income tax on total Income], EmployeePensionDetails.surcharge as [Surcharge], Round((EmployeePensionDetails.Ecess + EmployeePensionDetails.SHEC),2) as [Education Cess and SHEC], EmployeePensionDetails.fld13III as [Relief Under Section89], EmployeePensionDetails.fld15 as [Net Tax Payable], EmployeePensionDetails.fld16 as [Tax Deducted at Source for the whole year], EmployeePensionDetails.fld17 as [Shortfall in Tax deduction/Excess tax deduction],EmployeePensionDetails.Empid, EmployeePensionDetails.Salaryid FROM DeducteeMaster INNER JOIN EmployeePensionDetails ON DeducteeMaster.DeducteeID = EmployeePensionDetails.Empid where EmployeePensionDetails.orgid = '" & OrgID & "' and EmployeePensionDetails.finyear = " & gCurrentFinyear & " and fld1a > 0 and EmployeePensionDetails.Salaryid = '" & TranID & "'"
                End If


                ' After the source is cleared and rebound, the same date formatting and column
                ' hiding as in the salary branch follow.
                Dim dt As DataTable = DataAccessLayer.ClsDLDataManager.getTable(SQLStr, True, False)
                DgvMain.DataSource = Nothing
                DgvMain.DataSource = dt
                CType(CType(Me.DgvMain.Columns.Item("DateofJoining"), Telerik.WinControls.UI.GridViewDataColumn), Telerik.WinControls.UI.GridViewDateTimeColumn).FormatString = "{0:d}"
                CType(Me.DgvMain.Columns.Item("DateofJoining"), Telerik.WinControls.UI.GridViewDateTimeColumn).CustomFormat = "d"

                CType(CType(Me.DgvMain.Columns.Item("RetirementDate"), Telerik.WinControls.UI.GridViewDataColumn), Telerik.WinControls.UI.GridViewDateTimeColumn).FormatString = "{0:d}"
                CType(Me.DgvMain.Columns.Item("RetirementDate"), Telerik.WinControls.UI.GridViewDateTimeColumn).CustomFormat = "d"

                DgvMain.BestFitColumns(Telerik.WinControls.UI.BestFitColumnMode.AllCells)
                ' Column 4 is RetirementDate here as well, since the select list matches the
                ' salary query.
                If DgvMain.ColumnCount > 0 Then
                    Me.DgvMain.Columns(4).IsVisible = False
                    Me.DgvMain.Columns("Empid").IsVisible = False
                    Me.DgvMain.Columns("Salaryid").IsVisible = False
                End If

                If DgvMain.RowCount > 0 Then
                    DgvMain.CurrentRow = DgvMain.Rows(0)
                End If


            ' Deductee list. No SQL string is built in this branch.
            Case AttachType.Deductee_Master
                DgvMain.DataSource = Nothing
                If Len(Trim(TranID)) = 0 Then
                    ' With no TranID, the grid binds to the same data source object that
                    ' FrmEditDeductee's grid uses, so it shows whatever that grid currently holds.
                    DgvMain.DataSource = FrmEditDeductee.Dgv_Deductee.DataSource
                Else
                    ' With a TranID, fillRaddataGridView fills the grid using the given condition
                    ' on deducteeID together with OrgID.
                    fillRaddataGridView(DgvMain, "", "d.deducteeID = '" & TranID & "'", True, OrgID)
                End If


                ' Columns are set by position, not by name. Columns 3 and 4 (PAN and type) are
                ' hidden; GetTranID reads the deducteeID column. Columns 1, 2 and 5 each take a third of the grid
                ' width, so a 900-pixel grid gives 300 each.
                DgvMain.Columns(0).Width = 100
                DgvMain.Columns(1).Width = (DgvMain.Width / 3)
                DgvMain.Columns(2).Width = (DgvMain.Width / 3)
                DgvMain.Columns(3).Width = 0
                DgvMain.Columns(3).IsVisible = False
                DgvMain.Columns(4).IsVisible = False
                DgvMain.Columns(5).Width = (DgvMain.Width / 3)
                ' The first row becomes current so the file list has a record to show.
                If DgvMain.RowCount > 0 Then
                    DgvMain.CurrentRow = DgvMain.Rows(0)
                End If


            ' FDUserData leaves DgvMain as it is.
            Case AttachType.FDUserData

        End Select

    End Sub

    ''' <summary>
    ''' Lists the files linked to iTranID for the current organisation and TranType, ordered by
    ''' FileName. It runs on load, after attaching, detaching and renaming, and whenever the current
    ''' main row changes.
    ''' </summary>
    Private Sub LoadFileData(ByVal iTranID As String)

        ' With no selected main row there is no record to list files for, so the file grid keeps
        ' its earlier contents.
        If DgvMain.SelectedRows.Count = 0 Then
            Exit Sub
        End If

        ' MasterType is unquoted because TranType is an integer. MasterID is quoted, matching how
        ' AttachFile stores it.
        Dim SQLStr As String = "Select * From LinkedFiles Where OrgId = '" & OrgID & "' AND MasterType = " & TranType & " AND MasterID = '" & iTranID & "' Order By FileName"

        Dim dt As DataTable = DataAccessLayer.ClsDLDataManager.getTable(SQLStr, True, False)
        Dgv.DataSource = Nothing
        Dgv.DataSource = dt

        ' Grid columns 1 to 7 are bound by position in the result. Elsewhere the form reads cell 1
        ' as the file name, cell 3 as the path it opens and renames, cell 4 as the local flag,
        ' cell 5 as FileID, cell 6 as remarks and cell 7 as the extension. These indexes and the
        ' table's column order therefore have to stay in step.
        Me.Dgv.Columns(1).FieldName = dt.Columns(4).ColumnName.ToString
        Me.Dgv.Columns(2).FieldName = dt.Columns(5).ColumnName.ToString
        Me.Dgv.Columns(3).FieldName = dt.Columns(6).ColumnName.ToString
        Me.Dgv.Columns(4).FieldName = dt.Columns(7).ColumnName.ToString
        Me.Dgv.Columns(5).FieldName = dt.Columns(0).ColumnName.ToString
        Me.Dgv.Columns(6).FieldName = dt.Columns(8).ColumnName.ToString
        Me.Dgv.Columns(7).FieldName = dt.Columns(9).ColumnName.ToString


        ' The first file becomes current, so the rename, open and detach buttons act on it by
        ' default.
        If Me.Dgv.RowCount > 0 Then
            Me.Dgv.CurrentRow = Me.Dgv.Rows(0)
        End If
    End Sub

    ''' <summary>
    ''' Returns the key of the current DgvMain row for the active TranType, or an empty string when
    ''' nothing is selected. The value becomes LinkedFiles.MasterID, so each branch must read the
    ''' column that LoadTran's query provides for that kind.
    ''' </summary>
    Private Function GetTranID() As String
        Dim iTranID As String = ""

        ' The check uses SelectedRows, but the value is read from CurrentRow. LoadTran sets
        ' CurrentRow to the first row, so the two normally agree.
        If DgvMain.SelectedRows.Count = 0 Then
            GetTranID = ""
            Exit Function
        End If


        Select Case TranType
            Case AttachType.Challan

                ' Cell 18 is Challanid in both challan layouts: counting OrgId as 0, it is the
                ' column after TotalAmount at 17. Adding or reordering select columns shifts this
                ' index.
                iTranID = DgvMain.Rows(DgvMain.CurrentRow.Index).Cells(18).Value.ToString

            Case AttachType.AnnexureI
                ' The remaining branches look up the column by name, so they keep working if the
                ' select list is reordered.
                iTranID = DgvMain.Rows(DgvMain.CurrentRow.Index).Cells(DgvMain.Columns("Transactionid").Index).Value.ToString

            Case AttachType.AnnexureII
                iTranID = DgvMain.Rows(DgvMain.CurrentRow.Index).Cells(DgvMain.Columns("Salaryid").Index).Value.ToString

            Case AttachType.AnnexureIII
                iTranID = DgvMain.Rows(DgvMain.CurrentRow.Index).Cells(DgvMain.Columns("Salaryid").Index).Value.ToString

            Case AttachType.Deductee_Master
                ' The deductee list holds the id in its deducteeID column (column 4 is the deductee type).
                iTranID = DgvMain.Rows(DgvMain.CurrentRow.Index).Cells(DgvMain.Columns("deducteeID").Index).Value.ToString

            Case AttachType.FDUserData
                iTranID = DgvMain.Rows(DgvMain.CurrentRow.Index).Cells(DgvMain.Columns("ItemID").Index).Value.ToString

        End Select

        GetTranID = iTranID

    End Function


    ''' <summary>
    ''' Order matters: the rename flag is cleared and the split button default is set before
    ''' LoadTran fills DgvMain, and LoadFileData needs the current row LoadTran sets in order to
    ''' find the record id.
    ''' </summary>
    Private Sub FrmAttachFiles_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ChangeBackGroundImage(Me)
        IsRename = False
        ' RadMenuItem2, which attaches by link without copying, starts as the split button's
        ' default action.
        SetDefaultItem(Me.RadMenuItem2)
        LoadTran()
        LoadFileData(GetTranID)

    End Sub

    Private Sub RadButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadButton6.Click
        ' Closing the form leaves every attach, rename and remark change already written, since
        ' each is saved as it happens.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copy-and-attach. The menu item then becomes the split button default, so clicking the button
    ''' itself repeats this action.
    ''' </summary>
    Private Sub RadMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadMenuItem1.Click
        AttachFile(True)
        SetDefaultItem(Me.RadMenuItem1)
    End Sub

    ''' <summary>
    ''' Lets the user pick one or more files and writes one LinkedFiles row per file against the
    ''' current record. With IsLocal True, each file is first copied into the data folder and
    ''' LocalPath points at the copy; with IsLocal False, both FilePath and LocalPath hold the
    ''' original path. The folders are created before the dialog opens, even for a link-only attach,
    ''' and a cancelled dialog writes nothing.
    ''' </summary>
    Private Sub AttachFile(ByVal IsLocal As Boolean)

        Dim DataPath As String
        ' The drive letter is the first character of Application.StartupPath, so with the program
        ' on D: copies go to D:\ValrelixDataFiles.
        If Not Directory.Exists(Application.StartupPath.Substring(0, 1) & ":" & "\ValrelixDataFiles") Then
            Directory.CreateDirectory(Application.StartupPath.Substring(0, 1) & ":" & "\ValrelixDataFiles")
        End If

        ' The folder is named after TranID, the id the form was opened with, while the row stores
        ' GetTranID(), the selected record. With an empty TranID every copy lands directly in
        ' ValrelixDataFiles.
        If Not Directory.Exists(Application.StartupPath.Substring(0, 1) & ":" & "\ValrelixDataFiles\" & TranID.ToString) Then
            Directory.CreateDirectory(Application.StartupPath.Substring(0, 1) & ":" & "\ValrelixDataFiles\" & TranID.ToString)
        End If

        ' DataPath ends with a backslash so a file name can be appended directly, e.g.
        ' D:\ValrelixDataFiles\42\ plus report.pdf.
        DataPath = Application.StartupPath.Substring(0, 1) & ":" & "\ValrelixDataFiles\" & TranID.ToString & "\"

        Dim fd As OpenFileDialog = New OpenFileDialog()

        ' Multiselect lets one dialog attach several files; FileNames then holds each chosen full
        ' path.
        fd.Multiselect = True
        fd.Filter = "All Files(*.*)|*.*"
        If (fd.ShowDialog() = DialogResult.OK) Then

            Dim SQLStr As String
            Dim File As String
            Dim FileAry() As String

            FileAry = fd.FileNames

            For i As Integer = 0 To FileAry.Length - 1

                SQLStr = ""

                File = FileAry(i).ToString

                If IsLocal Then
                    ' The copy overwrites, so attaching another file with the same name into the
                    ' same folder replaces the earlier copy on disk, and both rows then carry the
                    ' same LocalPath.
                    System.IO.File.Copy(File.ToString, DataPath & Path.GetFileName(File.ToString), True)

                    ' Each row gets a new GUID as FileID, and IsLocal 1 marks a copied file.
                    ' GetTranID is evaluated again for each file and reads the current row each
                    ' time. FileName, FilePath and Ext have single quotes doubled, and Remarks
                    ' starts empty.
                    SQLStr = "INSERT INTO LinkedFiles ([FileID], [OrgId], [MasterType], [MasterID], [FileName], [FilePath], [LocalPath], [IsLocal], [Remarks], [Ext]) " & _
                                        "Values('" & Guid.NewGuid.ToString & "', '" & OrgID & "', " & TranType & ", '" & GetTranID() & "', '" & Replace(Path.GetFileName(File.ToString), "'", "''") & "', '" & Replace(File.ToString, "'", "''") & "', '" & DataPath & Replace(Path.GetFileName(File.ToString), "'", "''") & "', 1, '', '" & Replace(Path.GetExtension(File.ToString), "'", "''") & "')"

                    ' One INSERT per file, so a failure partway leaves the files already processed
                    ' linked.
                    DataAccessLayer.ClsDLDataManager.executequery(SQLStr, True)


                Else
                    ' Link-only: LocalPath repeats the original path, IsLocal is 0, and the file
                    ' stays where it is. DetachFile deletes files only when IsLocal is set, so
                    ' detaching this row later leaves the original file in place.
                    SQLStr = "INSERT INTO LinkedFiles ([FileID], [OrgId], [MasterType], [MasterID], [FileName], [FilePath], [LocalPath], [IsLocal], [Remarks], [Ext]) " & _
                                        "Values('" & Guid.NewGuid.ToString & "', '" & OrgID & "', " & TranType & ", '" & GetTranID() & "', '" & Replace(Path.GetFileName(File.ToString), "'", "''") & "', '" & Replace(File.ToString, "'", "''") & "', '" & Replace(File.ToString, "'", "''") & "', 0, '', '" & Replace(Path.GetExtension(File.ToString), "'", "''") & "')"

                    DataAccessLayer.ClsDLDataManager.executequery(SQLStr, True)
                End If

            Next

            ' Reload so the new rows appear in the file grid.
            LoadFileData(GetTranID)
        End If
    End Sub

    ''' <summary>
    ''' Makes the given item the split button's default action and shows its text on the button.
    ''' </summary>
    Private Sub SetDefaultItem(ByVal item As Telerik.WinControls.UI.RadMenuItem)
        Me.RadSplitButton1.DefaultItem = item
        Me.RadSplitButton1.Text = item.Text
    End Sub

    ''' <summary>
    ''' Link-only attach, which then becomes the split button default.
    ''' </summary>
    Private Sub RadMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadMenuItem2.Click
        AttachFile(False)
        SetDefaultItem(Me.RadMenuItem2)
    End Sub

    ''' <summary>
    ''' Only the file name column (1) during a rename and the remarks column (6) can be edited;
    ''' every other cell edit is cancelled.
    ''' </summary>
    Private Sub Dgv_CellBeginEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellCancelEventArgs) Handles Dgv.CellBeginEdit

        Select Case e.ColumnIndex

            Case 1
                If Not IsRename Then
                    e.Cancel = True
                End If

            ' Remarks column: the edit is allowed and is saved in Dgv_CellEndEdit.
            Case 6

            Case Else
                e.Cancel = True

        End Select


    End Sub

    ''' <summary>
    ''' Saves a remark edit, or completes a rename, depending on which column was edited.
    ''' </summary>
    Private Sub Dgv_CellEndEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles Dgv.CellEndEdit

        If e.ColumnIndex = 6 Then

            ' EndEdit commits the editor so the cell Value read next holds the typed text.
            Me.Dgv.EndEdit()

            Dim sRemrk As String = ""
            ' A cleared cell can hold Nothing, which is saved as an empty remark.
            If IsNothing(Dgv.Rows(e.RowIndex).Cells(6).Value) Then
                sRemrk = ""
            Else
                sRemrk = Dgv.Rows(e.RowIndex).Cells(6).Value.ToString
            End If

            Dim SQLStr As String = ""
            ' Only the Remarks column of the row with this FileID (cell 5) changes. The grid is
            ' then refitted in place rather than reloaded.
            SQLStr = "UPDATE LinkedFiles SET Remarks = '" & Replace(sRemrk, "'", "''") & "' Where FileID = '" & Dgv.Rows(e.RowIndex).Cells(5).Value.ToString.ToUpper & "'"

            DataAccessLayer.ClsDLDataManager.executequery(SQLStr, True)
            Me.Dgv.BestFitColumns(Telerik.WinControls.UI.BestFitColumnMode.AllCells)

        ElseIf e.ColumnIndex = 1 And IsRename Then
            ' This branch runs only while IsRename is set. An edit to column 1 outside RenameFile
            ' is cancelled at begin-edit and ignored here.
            Me.Dgv.EndEdit()

            ' An emptied name cell restores PrvName and ends rename mode without touching the disk
            ' or the table.
            If IsNothing(Dgv.Rows(e.RowIndex).Cells(1).Value) Then
                ShowMessage("Invalid File Name. !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, Nothing)
                Me.Dgv.Rows(e.RowIndex).Cells(1).Value = PrvName
                IsRename = False
                Exit Sub
            Else
                ' The extension from cell 7 is appended back, so typing 'summary' with '.pdf'
                ' gives 'summary.pdf'. This undoes the stripping done in RenameFile.
                Dim sFileName As String = Dgv.Rows(e.RowIndex).Cells(1).Value.ToString & Dgv.Rows(e.RowIndex).Cells(7).Value.ToString
                Dgv.Rows(e.RowIndex).Cells(1).Value = sFileName
            End If

            Try
                ' The new path is LocalPath with every occurrence of PrvName removed, plus the new
                ' name. For example, "D:\ValrelixDataFiles\42\report.pdf" with PrvName
                ' "report.pdf" and new name "summary.pdf" gives
                ' "D:\ValrelixDataFiles\42\summary.pdf". If the folder part also contains PrvName,
                ' that text is removed too. The file is renamed on disk before the table changes,
                ' so a failed rename leaves the row as it was and restores the old name in the
                ' grid.
                Rename(Dgv.Rows(e.RowIndex).Cells(3).Value.ToString, Replace(Dgv.Rows(e.RowIndex).Cells(3).Value.ToString, PrvName, "") & Dgv.Rows(e.RowIndex).Cells(1).Value.ToString)
            Catch ex As Exception
                getErrorMsg()
                Me.Dgv.Rows(e.RowIndex).Cells(1).Value = PrvName
                IsRename = False
                Exit Sub
            End Try


            ' Cell 4 is IsLocal. For a copied file only FileName and LocalPath change, so FilePath
            ' still names the original source. For a linked file the original itself was renamed,
            ' so FilePath gets the same new path as well.
            If Dgv.Rows(e.RowIndex).Cells(4).Value = True Then

                ' The new LocalPath is rebuilt with the same PrvName removal used for the rename,
                ' so the stored path matches the file on disk.
                DataAccessLayer.ClsDLDataManager.executequery("UPDATE LinkedFiles SET FileName = '" & Replace(Dgv.Rows(e.RowIndex).Cells(1).Value.ToString, "'", "''") & "', LocalPath = '" & Replace(Replace(Dgv.Rows(e.RowIndex).Cells(3).Value.ToString, PrvName, "") & Dgv.Rows(e.RowIndex).Cells(1).Value.ToString, "'", "''") & "' Where FileID = '" & Dgv.Rows(e.RowIndex).Cells(5).Value.ToString.ToUpper & "'", True)

            Else

                DataAccessLayer.ClsDLDataManager.executequery("UPDATE LinkedFiles SET FileName = '" & Replace(Dgv.Rows(e.RowIndex).Cells(1).Value.ToString, "'", "''") & "', LocalPath = '" & Replace(Replace(Dgv.Rows(e.RowIndex).Cells(3).Value.ToString, PrvName, "") & Dgv.Rows(e.RowIndex).Cells(1).Value.ToString, "'", "''") & "', FilePath = '" & Replace(Replace(Dgv.Rows(e.RowIndex).Cells(3).Value.ToString, PrvName, "") & Dgv.Rows(e.RowIndex).Cells(1).Value.ToString, "'", "''") & "' Where FileID = '" & Dgv.Rows(e.RowIndex).Cells(5).Value.ToString.ToUpper & "'", True)

            End If

            ' Rename mode ends and the list reloads, which also re-runs the missing-file check in
            ' Dgv_CellFormatting.
            IsRename = False
            LoadFileData(GetTranID)

        End If
    End Sub


    ''' <summary>
    ''' Applies display rules to the file grid each time a cell is formatted.
    ''' </summary>
    Private Sub Dgv_CellFormatting(sender As Object, e As Telerik.WinControls.UI.CellFormattingEventArgs) Handles Dgv.CellFormatting

        ' Column 0 is not bound, so an empty cell receives its one-based row number; for example,
        ' the third row shows 3.
        If e.ColumnIndex = 0 And e.CellElement.Value Is Nothing Then
            Me.Dgv.Rows(e.RowIndex).Cells(0).Value = e.RowIndex + 1

        ElseIf e.ColumnIndex = 3 And e.CellElement.Value IsNot Nothing Then

            ' The path column is styled like a link. Dgv_CellMouseMove looks for the underline to
            ' show a hand cursor, and Dgv_CellClick opens the file.
            Me.Dgv.Columns(3).Width = 258
            Me.Dgv.Rows(e.RowIndex).Cells(3).Style.Font = New Font(Dgv.Font, FontStyle.Underline)
            Me.Dgv.Rows(e.RowIndex).Cells(3).Style.ForeColor = Color.Blue
            ' When the file is missing, the path cell's text is replaced with "File Not Found
            ' !!!", and OpenFile compares against that text to skip opening. Only the grid
            ' changes; the LinkedFiles row keeps its path.
            If Not File.Exists(Me.Dgv.Rows(e.RowIndex).Cells(3).Value.ToString) Then
                Me.Dgv.Rows(e.RowIndex).Cells(3).Value = "File Not Found !!!"
            End If

        End If
    End Sub

    ''' <summary>
    ''' Detach button; the prompt says "detach".
    ''' </summary>
    Private Sub RadButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadButton2.Click
        DetachFile(False)
    End Sub

    ''' <summary>
    ''' Removes the current file's LinkedFiles row after a Yes/No prompt. IsDelete changes only the
    ''' verb in the prompt. Whether the file itself is deleted depends on cell 4 (IsLocal): copies
    ''' are deleted, and linked originals stay on disk.
    ''' </summary>
    Private Sub DetachFile(ByVal IsDelete As Boolean)

        ' An empty file grid has no current row to act on.
        If Me.Dgv.RowCount = 0 Then
            Exit Sub
        End If

        ' The prompt wraps the file name from cell 1 in Chr(34) quotes. Answering No leaves both
        ' the row and the file as they are.
        If ShowMessage("Do you want to " & IIf(IsDelete = True, "delete", "detach") & Chr(34) & Me.Dgv.Rows(Me.Dgv.CurrentRow.Index).Cells(1).Value.ToString & Chr(34) & " file.", _
                           MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        Dim SQLStr As String = ""
        ' The DELETE is built first, but the disk copy is deleted before it runs, so if
        ' File.Delete throws, the row stays in the table.
        SQLStr = "Delete From LinkedFiles Where FileID = '" & Dgv.Rows(Dgv.CurrentRow.Index).Cells(5).Value.ToString.ToUpper & "'"
        If Dgv.Rows(Dgv.CurrentRow.Index).Cells(4).Value = True Then
            File.Delete(Dgv.Rows(Dgv.CurrentRow.Index).Cells(3).Value.ToString)
        End If

        ' After the row is removed, the list reloads for the still-selected record.
        DataAccessLayer.ClsDLDataManager.executequery(SQLStr, True)
        LoadFileData(GetTranID)

    End Sub

    ''' <summary>
    ''' Delete button: the same action as detach, with "delete" in the prompt.
    ''' </summary>
    Private Sub RadButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadButton3.Click
        DetachFile(True)
    End Sub

    ''' <summary>
    ''' Opens the current file; an empty grid has nothing to open.
    ''' </summary>
    Private Sub RadButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadButton4.Click

        If Dgv.RowCount = 0 Then
            Exit Sub
        End If
        OpenFile(Me.Dgv.CurrentRow.Index)

    End Sub
    ''' <summary>
    ''' Opens the path in cell 3 with its associated program through the shell "open" verb. Rows
    ''' marked as missing by Dgv_CellFormatting are skipped, and any failure to start is handed to
    ''' getErrorMsg.
    ''' </summary>
    Private Sub OpenFile(ByVal iRow As Integer)

        If Me.Dgv.Rows(iRow).Cells(3).Value.ToString = "File Not Found !!!" Then Exit Sub

        Try
            Dim oCIt As New Process()
            oCIt.StartInfo.Verb = "open"
            oCIt.StartInfo.FileName = Me.Dgv.Rows(iRow).Cells(3).Value.ToString
            oCIt.Start()
        Catch ex As Exception
            getErrorMsg()
        End Try

    End Sub

    ''' <summary>
    ''' Starts a rename of the current file; nothing happens on an empty grid.
    ''' </summary>
    Private Sub RadButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadButton5.Click

        If Me.Dgv.RowCount = 0 Then
            Exit Sub
        End If

        RenameFile()

    End Sub

    ''' <summary>
    ''' Puts the file name cell into rename mode. PrvName keeps the full name, the cell shows the
    ''' name without the extension from cell 7, and editing starts on column 1. Dgv_CellEndEdit then
    ''' completes or abandons the rename.
    ''' </summary>
    Private Sub RenameFile()
        IsRename = True
        PrvName = Me.Dgv.Rows(Me.Dgv.CurrentRow.Index).Cells(1).Value.ToString
        ' Replace removes each occurrence of the extension text, so 'report.pdf' with '.pdf' shows
        ' 'report'.
        Me.Dgv.Rows(Me.Dgv.CurrentRow.Index).Cells(1).Value = Replace(Me.Dgv.Rows(Me.Dgv.CurrentRow.Index).Cells(1).Value.ToString, Me.Dgv.Rows(Me.Dgv.CurrentRow.Index).Cells(7).Value.ToString, "")

        ' CurrentColumn must be column 1 before BeginEdit, and IsRename must already be set so
        ' Dgv_CellBeginEdit allows the edit.
        Me.Dgv.CurrentColumn = Me.Dgv.Columns(1)
        Me.Dgv.BeginEdit()
    End Sub

    ''' <summary>
    ''' Suppresses the context menu on row header cells of the main grid.
    ''' </summary>
    Private Sub DgvMain_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DgvMain.ContextMenuOpening
        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Each change of the selected record reloads the file list for that record's id.
    ''' </summary>
    Private Sub DgvMain_CurrentRowChanged(sender As Object, e As Telerik.WinControls.UI.CurrentRowChangedEventArgs) Handles DgvMain.CurrentRowChanged
        LoadFileData(GetTranID)
    End Sub

    ''' <summary>
    ''' Suppresses the context menu on row header cells of the file grid.
    ''' </summary>
    Private Sub Dgv_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles Dgv.ContextMenuOpening

        If TypeOf e.ContextMenuProvider Is Telerik.WinControls.UI.GridRowHeaderCellElement Then
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' InitializeComponent runs first so the controls exist, then the theme package is loaded from
    ''' the program folder and made the application theme before the form is shown.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Me.InitializeComponent
        Telerik.WinControls.ThemeResolutionService.LoadPackageFile(Application.StartupPath & "\ValrelixETDS.tssp")
        Telerik.WinControls.ThemeResolutionService.ApplicationThemeName = "ValrelixETDS"
        ChangeTheme("ValrelixETDS")
    End Sub

    ''' <summary>
    ''' Shows a hand cursor over underlined cells, which are the path links. sender is cast to a
    ''' cell element; if that cast or the cell lookup fails, the Catch falls back to the default
    ''' cursor.
    ''' </summary>
    Private Sub Dgv_CellMouseMove(sender As Object, e As MouseEventArgs) Handles Dgv.CellMouseMove
        Try
            If Me.Dgv.Rows(CType(sender, Telerik.WinControls.UI.GridCellElement).RowIndex).Cells(CType(sender, Telerik.WinControls.UI.GridCellElement).ColumnIndex).Style.Font IsNot Nothing Then
                If Me.Dgv.Rows(CType(sender, Telerik.WinControls.UI.GridCellElement).RowIndex).Cells(CType(sender, Telerik.WinControls.UI.GridCellElement).ColumnIndex).Style.Font.Style = FontStyle.Underline Then
                    Me.Dgv.Cursor = Cursors.Hand
                Else
                    Me.Dgv.Cursor = Cursors.Default
                End If
            Else
                Me.Dgv.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            Me.Dgv.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Clicking a path cell opens the file only when the cell has text. Under VB string comparison,
    ''' a Nothing value also counts as equal to "" and is skipped.
    ''' </summary>
    Private Sub Dgv_CellClick(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles Dgv.CellClick
        If e.ColumnIndex = 3 Then
            If Dgv.Rows(CType(sender, Telerik.WinControls.UI.GridCellElement).RowIndex).Cells(CType(sender, Telerik.WinControls.UI.GridCellElement).ColumnIndex).Value <> "" Then
                OpenFile(Me.Dgv.CurrentRow.Index)
            End If
        End If
    End Sub
End Class
