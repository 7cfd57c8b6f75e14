' Loads the deductee transaction rows for one organisation and challan into the DGDeducteeC3 grid,
' optionally narrowed by the search box. FillDeducteeGrid reads the search mode from
' CboDeducteeSearch and the table set from gCurrentFinyear. It builds one SQL string in the shared
' sSql field, joining rows from the main tables with rows flagged 'A' from the Revised tables. The
' result replaces the shared dt table, blank or zero DD Record No values are filled with the row's
' position, and the table goes to DataGridFormat. RevisedQtr and StrCmbFormCode must already hold
' the quarter and form code, because every query reads them. Option Compare Text makes VB string
' comparisons here case-insensitive but has no effect on the SQL text.
Option Compare Text

Imports DataAccessLayer

Partial Public Class frmDeducteeinfo
    Inherits Telerik.WinControls.UI.RadForm

    ''' <summary>
    ''' Rebuilds the grid from scratch on each call. orgid and challanid are placed in quoted text
    ''' literals and Finyear as a bare number, while the quarter and form code come from RevisedQtr
    ''' and StrCmbFormCode. Any non-empty sFilter, whatever its content, restricts only the
    ''' main-table half of each union to bulk-update rows; revised rows are never narrowed by it.
    ''' The PAN and record-number modes validate their input and can exit before any query runs.
    ''' </summary>
    Friend Sub FillDeducteeGrid(ByVal orgid As String, ByVal challanid As String, ByVal Finyear As Integer, Optional ByVal sFilter As String = "")
        ' The shared table and the grid binding are reset before any early exit, so a rejected
        ' search leaves an empty, unbound grid rather than the previous results.
        dt = New DataTable
        DGDeducteeC3.DataSource = Nothing
        ' Counter used after the query to number rows from 1 when filling missing DD Record No
        ' values.
        Dim c As Integer
        ' Holds the prepared search text for the name search only.
        Dim _qFindString As String
        ' Any text in the search box switches to a filtered query; an empty box takes the Else
        ' branch and lists every row for the challan. Len counts spaces, so a box holding only
        ' blanks still counts as a search.
        If Len(Me.txtDDSearch.Text) > 0 Then
            ' SelectedIndex 1, 2 and 3 search by name, PAN and DD record number; no case here
            ' assigns sSql for any other index.
            Select Case CboDeducteeSearch.SelectedIndex
                Case 1 'DeducteeName
                    _qFindString = ""
                    ' The search text passes through QReplace before it is embedded in the LIKE
                    ' pattern; the trailing % added to the outer filter makes this a prefix match
                    ' on the displayed name.
                    _qFindString = QReplace(Me.txtDDSearch.Text)
                    sSql = ""
                    ' The table set follows the global gCurrentFinyear, while row filtering uses
                    ' the Finyear parameter; nothing here checks that the two agree. From 2013 on,
                    ' the main half reads DeducteeTransactions2013 and HeadEntryTaxDeposit2013 and
                    ' returns extra columns such as SectionCode, CertificateNo and the residency
                    ' fields.
                    Select Case gCurrentFinyear
                        Case Is >= 2013
                            ' The union is wrapped in a derived table A so that the outer filter
                            ' and ORDER BY can refer to the output aliases [Name] and [DD Record
                            ' No], which the inner WHERE clauses cannot see.
                            sSql = " Select * from ("
                            ' Record Flag prefers the transaction's own flag and falls back to the
                            ' deductee master's flag when the transaction value is null or empty.
                            sSql = sSql & " SELECT DeducteeMaster.PanRefNumber,iif(isnull(DT.RecordFlag,'')='',DeducteeMaster.RecordFlag,DT.RecordFlag) as [Record Flag], "
                            ' Challan No uses the stored FVU challan sequence; when that is null
                            ' or 0 the challan header's rowno is shown instead. Example: a
                            ' sequence of 0 with rowno 3 displays 3, while a sequence of 5
                            ' displays 5 whatever rowno holds.
                            sSql = sSql & " iif(isnull(DT.DD_FVU_ch_Sequenceno,0)=0,HeadEntryTaxDeposit2013.rowno,DT.DD_FVU_ch_Sequenceno) as [Challan No], "
                            ' Name shows the name stored on the transaction and falls back to
                            ' DeducteeMaster.FirstName when that is null or empty, so the name
                            ' search matches whichever of the two is displayed. DD Record No is
                            ' returned raw, without a null substitute.
                            sSql = sSql & " DT.DD_FVU_DD_Sequenceno as [DD Record No], iif(isnull(DT.DDNameT,'')='',DeducteeMaster.FirstName,DT.DDNameT) as [Name], DeducteeMaster.PAN, "
                            sSql = sSql & " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, "
                            sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
                            sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
                            sSql = sSql & " DT.TOrgRate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
                            ' DeducteeId and Transactionid are returned by every query, giving
                            ' each grid row its deductee and transaction keys alongside the
                            ' display columns.
                            sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DeducteeMaster.DeducteeType , "
                            sSql = sSql & " DT.DateAmountPaid AS [Date of Payment] , DT.DDTypeT as RecptType ,DT.SectionCode ,DT.Option1 , "
                            ' isnull(...,'') turns missing text values into empty strings so the
                            ' grid shows blanks rather than DBNull in these optional columns.
                            sSql = sSql & " isnull(DT.CertificateNo,'') as  CertificateNo , "
                            sSql = sSql & " isnull(DT.TDSDTAARate,'') as TDSDTAARate , "
                            sSql = sSql & " Isnull(DT.Natureofremittance,'') as  Natureofremittance , "
                            sSql = sSql & " Isnull(DT.UniAckNo,'') as UniAckNo , "
                            sSql = sSql & " Isnull(DT.CountryMade,'') as CountryMade , DT.FVUMode, "
                            sSql = sSql & " isnull(DeducteeMaster.IsDeducteeResident,'') as  IsDeducteeResident , "
                            ' The residency fields come from the deductee master, while the
                            ' trailing flags and UniqueIdForm121 come from the transaction row
                            ' itself.
                            sSql = sSql & " isnull(DeducteeMaster.Permanentestablishment,'') as  Permanentestablishment, DT.IsTDSliable27EQ, DT.IsGrossedUp, DT.IsNewRegime, DT.IsTotalAmountDeposited, DT.UniqueIdForm121 "
                            ' Inner joins drop any transaction that lacks a ChallanTranSerial row,
                            ' a DeducteeMaster row or a challan header row, so such transactions
                            ' never reach the grid.
                            sSql = sSql & " FROM ((DeducteeTransactions2013 AS DT "
                            sSql = sSql & " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
                            sSql = sSql & " INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) "
                            ' The challan header is joined on Challanid only; its organisation and
                            ' quarter are constrained in the WHERE clause below.
                            sSql = sSql & " INNER JOIN HeadEntryTaxDeposit2013 ON DT.Challanid = HeadEntryTaxDeposit2013.Challanid "
                            ' The challan header's CH_Qtr must equal RevisedQtr, which is inserted
                            ' as a bare number.
                            sSql = sSql & " where HeadEntryTaxDeposit2013.CH_Qtr = " & RevisedQtr & " "
                            ' Both the transaction and the challan header are filtered by orgid,
                            ' so a header belonging to another organisation with the same
                            ' Challanid is excluded.
                            sSql = sSql & " and DT.Orgid = '" & orgid & "' "
                            sSql = sSql & " and DT.Challanid='" & challanid & "' "
                            sSql = sSql & " and HeadEntryTaxDeposit2013.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & "  "
                            ' This half takes every row whose flag is not 'A'; rows flagged 'A'
                            ' come only from the Revised tables in the second half, so each flag
                            ' value has a single source.
                            sSql = sSql & " and DT.FormCode = '" & StrCmbFormCode & "' and  DT.RecordFlag <>'A' "
                            ' Only the emptiness of sFilter is tested; any text restricts
                            ' main-table rows to those with BulkUpdFlag=1.
                            If sFilter <> "" Then
                                sSql = sSql & " and DT.BulkUpdFlag=1 "
                            End If
                            ' UNION, unlike UNION ALL, drops rows identical in every selected
                            ' column. Both SELECT lists must keep the same number and order of
                            ' columns, so a column added to one half must be added to the other at
                            ' the same position.
                            sSql = sSql & " Union"
                            ' The second half reads the Revised copies of the transaction, master,
                            ' serial and challan header tables and produces the same output
                            ' aliases, so the two halves line up column for column.
                            sSql = sSql & " SELECT DeducteeMasterRevised.PanRefNumber,iif(isnull(DT.RecordFlag,'')='',DeducteeMasterRevised.RecordFlag,DT.RecordFlag) as [Record Flag], "
                            ' The challan number fallback here uses the revised challan header's
                            ' rowno.
                            sSql = sSql & " iif(isnull(DT.DD_FVU_ch_Sequenceno,0)=0,HeadEntryTaxDepositRevised.rowno, DT.DD_FVU_ch_Sequenceno)  as [Challan No], "
                            sSql = sSql & " DT.DD_FVU_DD_Sequenceno as [DD Record No], iif(isnull(DT.DDNameT,'')='', DeducteeMasterRevised.FirstName,DT.DDNameT) as [Name], DeducteeMasterRevised.PAN, "
                            sSql = sSql & " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, "
                            sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
                            sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
                            sSql = sSql & " DT.TOrgRate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
                            sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DeducteeMasterRevised.DeducteeType , "
                            sSql = sSql & " DT.DateAmountPaid AS [Date of Payment] , DT.DDTypeT as RecptType ,DT.SectionCode ,DT.Option1 ,"
                            sSql = sSql & " isnull(DT.CertificateNo,'') as  CertificateNo, "
                            sSql = sSql & " isnull(DT.TDSDTAARate,'') as TDSDTAARate , "
                            sSql = sSql & " Isnull(DT.Natureofremittance,'') as  Natureofremittance , "
                            sSql = sSql & " Isnull(DT.UniAckNo,'') as  UniAckNo , "
                            sSql = sSql & " Isnull(DT.CountryMade,'') as CountryMade , DT.FVUMode, "
                            sSql = sSql & " isnull(DeducteeMasterRevised.IsDeducteeResident,'') as  IsDeducteeResident , "
                            sSql = sSql & " isnull(DeducteeMasterRevised.Permanentestablishment,'') as  Permanentestablishment, DT.IsTDSliable27EQ, DT.IsGrossedUp, DT.IsNewRegime, DT.IsTotalAmountDeposited, DT.UniqueIdForm121 "
                            ' Revised transactions are joined to ChallanTranSerialRevised and
                            ' DeducteeMasterRevised rather than the main serial and master tables.
                            sSql = sSql & " FROM ((DeducteeTransactionsRevised AS DT "
                            sSql = sSql & " INNER JOIN ChallanTranSerialRevised AS cts ON DT.Transactionid = cts.TransactionID ) "
                            sSql = sSql & " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID) "
                            sSql = sSql & " INNER JOIN HeadEntryTaxDepositRevised ON DT.Challanid = HeadEntryTaxDepositRevised.Challanid "
                            ' The revised challan header must also belong to RevisedQtr and to the
                            ' same organisation.
                            sSql = sSql & " where HeadEntryTaxDepositRevised.CH_Qtr = " & RevisedQtr & " "
                            sSql = sSql & " and DT.Orgid = '" & orgid & "' "
                            sSql = sSql & " and DT.Challanid='" & challanid & "' "
                            sSql = sSql & " and HeadEntryTaxDepositRevised.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & "  "
                            ' Only rows flagged 'A' are taken from the revised tables.
                            sSql = sSql & " and DT.FormCode = '" & StrCmbFormCode & "'  and DT.RecordFlag ='A' "
                            ' The revised deductee master is also restricted to RevisedQtr, so a
                            ' master row stored for another quarter does not join in and its
                            ' transactions are left out.
                            sSql = sSql & " and DeducteeMasterRevised.Quarter=" & RevisedQtr & " "
                            ' Example: typing RA matches every displayed name beginning with RA,
                            ' and the matches are ordered by the stored DD record number.
                            sSql = sSql & " ) A where [Name] like '" & _qFindString & "%' " & " order by [DD Record No] "
                        ' Years before 2013 read DeducteeTransactions and HeadEntryTaxDeposit and
                        ' select a shorter column list ending at RecptType and FVUMode, so the
                        ' grid has fewer columns for those years.
                        Case Else
                            sSql = " Select * from ("
                            sSql = sSql & " SELECT DeducteeMaster.PanRefNumber,iif(isnull(DT.RecordFlag,'')='',DeducteeMaster.RecordFlag,DT.RecordFlag) as [Record Flag], "
                            ' Same challan number fallback as above, using the older
                            ' HeadEntryTaxDeposit table's rowno.
                            sSql = sSql & " iif(isnull(DT.DD_FVU_ch_Sequenceno,0)=0,HeadEntryTaxDeposit.rowno,DT.DD_FVU_ch_Sequenceno)  as [Challan No], "
                            sSql = sSql & " DT.DD_FVU_DD_Sequenceno as [DD Record No], iif(isnull(DT.DDNameT,'')='',DeducteeMaster.FirstName,DT.DDNameT) as [Name], DeducteeMaster.PAN, "
                            sSql = sSql & " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, "
                            sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
                            sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
                            sSql = sSql & " DT.TOrgRate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
                            sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DeducteeMaster.DeducteeType , "
                            sSql = sSql & " DT.DateAmountPaid AS [Date of Payment] , DT.DDTypeT as RecptType , DT.FVUMode "
                            ' The main half for older years still joins ChallanTranSerial and
                            ' DeducteeMaster, the same serial and master tables used from 2013 on.
                            sSql = sSql & " FROM ((DeducteeTransactions AS DT "
                            sSql = sSql & " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
                            sSql = sSql & " INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) "
                            sSql = sSql & " INNER JOIN HeadEntryTaxDeposit ON DT.Challanid = HeadEntryTaxDeposit.Challanid "
                            sSql = sSql & " where HeadEntryTaxDeposit.CH_Qtr = " & RevisedQtr & " "
                            sSql = sSql & " and DT.Orgid = '" & orgid & "' "
                            sSql = sSql & " and DT.Challanid='" & challanid & "' "
                            sSql = sSql & " and HeadEntryTaxDeposit.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & "  "
                            ' Rows flagged 'A' are again excluded here and supplied by the revised
                            ' half instead.
                            sSql = sSql & " and DT.FormCode = '" & StrCmbFormCode & "' and  DT.RecordFlag <>'A' "
                            If sFilter <> "" Then
                                sSql = sSql & " and DT.BulkUpdFlag=1 "
                            End If
                            ' The revised half below must mirror the shorter older-year column
                            ' list exactly, or the union fails.
                            sSql = sSql & " Union"
                            sSql = sSql & " SELECT DeducteeMasterRevised.PanRefNumber,iif(isnull(DT.RecordFlag,'')='', DeducteeMasterRevised.RecordFlag,DT.RecordFlag) as [Record Flag], "
                            sSql = sSql & " iif(isnull(DT.DD_FVU_ch_Sequenceno,0)=0,HeadEntryTaxDepositRevised.rowno, DT.DD_FVU_ch_Sequenceno)  as [Challan No], "
                            sSql = sSql & " DT.DD_FVU_DD_Sequenceno as [DD Record No], iif(isnull(DT.DDNameT,'')='',DeducteeMasterRevised.FirstName,DT.DDNameT) as [Name], DeducteeMasterRevised.PAN, "
                            sSql = sSql & " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, "
                            sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
                            sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
                            sSql = sSql & " DT.TOrgRate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
                            sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DeducteeMasterRevised.DeducteeType , "
                            ' This revised list ends at FVUMode to match the main half for older
                            ' years.
                            sSql = sSql & " DT.DateAmountPaid AS [Date of Payment] , DT.DDTypeT as RecptType , DT.FVUMode "
                            sSql = sSql & " FROM ((DeducteeTransactionsRevised AS DT "
                            sSql = sSql & " INNER JOIN ChallanTranSerialRevised AS cts ON DT.Transactionid = cts.TransactionID ) "
                            sSql = sSql & " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID) "
                            sSql = sSql & " INNER JOIN HeadEntryTaxDepositRevised ON DT.Challanid = HeadEntryTaxDepositRevised.Challanid "
                            ' Quarter and organisation conditions are combined on one line here
                            ' but are the same as in the other revised halves.
                            sSql = sSql & " where HeadEntryTaxDepositRevised.CH_Qtr = " & RevisedQtr & " and DT.Orgid = '" & orgid & "' "
                            sSql = sSql & " and DT.Challanid='" & challanid & "' "
                            sSql = sSql & " and HeadEntryTaxDepositRevised.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & "  "
                            sSql = sSql & " and DT.FormCode = '" & StrCmbFormCode & "'  and DT.RecordFlag ='A' "
                            sSql = sSql & " and DeducteeMasterRevised.Quarter=" & RevisedQtr & " "
                            ' Same prefix match on [Name] as for 2013 onward.
                            sSql = sSql & " ) A where [Name] like '" & _qFindString & "%' " & " order by [DD Record No] "
                    End Select
                Case 2
                    ' Forcing upper case affects characters typed from now on; the format check
                    ' below uses the text as it currently stands.
                    Me.txtDDSearch.CharacterCasing = CharacterCasing.Upper
                    ' The trimmed text must pass Panformatcheck; on failure a message is shown and
                    ' the method exits with the grid already cleared, so no query runs.
                    If pancheck.Panformatcheck(Trim(Me.txtDDSearch.Text)) = False Then
                        ShowMessage("Enter Correct Pan Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                    'DeducteePan
                    sSql = ""
                    ' The PAN queries repeat the name-search column lists and joins; only the
                    ' outer WHERE clause differs.
                    Select Case gCurrentFinyear
                        Case Is >= 2013
                            sSql = " Select * from ("
                            sSql = sSql & " SELECT DeducteeMaster.PanRefNumber, "
                            sSql = sSql & " iif(isnull(DT.RecordFlag,'')='',DeducteeMaster.RecordFlag,DT.RecordFlag) as [Record Flag], "
                            ' The challan column keeps the alias [Challan No] in this mode, as in
                            ' the name search.
                            sSql = sSql & " iif(isnull(DT.DD_FVU_ch_Sequenceno,0)=0,HeadEntryTaxDeposit2013.rowno,DT.DD_FVU_ch_Sequenceno)  as [Challan No], "
                            sSql = sSql & " DT.DD_FVU_DD_Sequenceno as [DD Record No], "
                            sSql = sSql & " iif(isnull(DT.DDNameT,'')='',DeducteeMaster.FirstName,DT.DDNameT) as [Name], DeducteeMaster.PAN, "
                            sSql = sSql & " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, "
                            sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
                            sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
                            sSql = sSql & " DT.TOrgRate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
                            sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DeducteeMaster.DeducteeType , "
                            sSql = sSql & " DT.DateAmountPaid AS [Date of Payment] , DT.DDTypeT as RecptType ,DT.SectionCode ,DT.Option1 ,"
                            sSql = sSql & " isnull(DT.CertificateNo,'') as  CertificateNo , "
                            sSql = sSql & " isnull(DT.TDSDTAARate,'') as TDSDTAARate , "
                            sSql = sSql & " Isnull(DT.Natureofremittance,'') as  Natureofremittance , "
                            sSql = sSql & " Isnull(DT.UniAckNo,'') as  UniAckNo , "
                            sSql = sSql & " Isnull(DT.CountryMade,'') as CountryMade, DT.FVUMode, "
                            sSql = sSql & " isnull(DeducteeMaster.IsDeducteeResident,'') as  IsDeducteeResident , "
                            sSql = sSql & " isnull(DeducteeMaster.Permanentestablishment,'') as  Permanentestablishment, DT.IsTDSliable27EQ, DT.IsGrossedUp, DT.IsNewRegime, DT.IsTotalAmountDeposited, DT.UniqueIdForm121  "
                            sSql = sSql & " FROM ((DeducteeTransactions2013 AS DT "
                            sSql = sSql & " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
                            sSql = sSql & " INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) "
                            sSql = sSql & " INNER JOIN HeadEntryTaxDeposit2013 ON DT.Challanid = HeadEntryTaxDeposit2013.Challanid "
                            sSql = sSql & " where HeadEntryTaxDeposit2013.CH_Qtr = " & RevisedQtr & " "
                            sSql = sSql & " and DT.Orgid = '" & orgid & "' "
                            sSql = sSql & " and DT.Challanid='" & challanid & "' "
                            sSql = sSql & " and HeadEntryTaxDeposit2013.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & "  "
                            ' As in every mode, this half excludes rows flagged 'A' and honours
                            ' the bulk-update restriction.
                            sSql = sSql & " and DT.FormCode = '" & StrCmbFormCode & "' and  DT.RecordFlag <>'A' "
                            If sFilter <> "" Then
                                sSql = sSql & " and DT.BulkUpdFlag=1 "
                            End If
                            ' The second half must keep the 2013+ column order used above so the
                            ' union stays aligned.
                            sSql = sSql & " Union"
                            sSql = sSql & " SELECT DeducteeMasterRevised.PanRefNumber,"
                            sSql = sSql & " iif(isnull(DT.RecordFlag,'')='',DeducteeMasterRevised.RecordFlag,DT.RecordFlag) as [Record Flag], "
                            sSql = sSql & " iif(isnull(DT.DD_FVU_ch_Sequenceno,0)=0,HeadEntryTaxDepositRevised.rowno, DT.DD_FVU_ch_Sequenceno)  as [Challan No], "
                            sSql = sSql & " DT.DD_FVU_DD_Sequenceno as [DD Record No], "
                            sSql = sSql & " iif(isnull(DT.DDNameT,'')='',DeducteeMasterRevised.FirstName,DT.DDNameT) as [Name], "
                            sSql = sSql & " DeducteeMasterRevised.PAN, "
                            sSql = sSql & " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, "
                            sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
                            sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
                            sSql = sSql & " DT.TOrgRate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
                            sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DeducteeMasterRevised.DeducteeType , "
                            sSql = sSql & " DT.DateAmountPaid AS [Date of Payment] , DT.DDTypeT as RecptType ,DT.SectionCode ,DT.Option1 , "
                            sSql = sSql & " isnull(DT.CertificateNo,'') as  CertificateNo , "
                            sSql = sSql & " isnull(DT.TDSDTAARate,'') as TDSDTAARate , "
                            sSql = sSql & " Isnull(DT.Natureofremittance,'') as  Natureofremittance , "
                            sSql = sSql & " Isnull(DT.UniAckNo,'') as  UniAckNo , "
                            sSql = sSql & " Isnull(DT.CountryMade,'') as CountryMade , DT.FVUMode, "
                            sSql = sSql & " isnull(DeducteeMasterRevised.IsDeducteeResident,'') as  IsDeducteeResident , "
                            sSql = sSql & " isnull(DeducteeMasterRevised.Permanentestablishment,'') as  Permanentestablishment, DT.IsTDSliable27EQ, DT.IsGrossedUp, DT.IsNewRegime, DT.IsTotalAmountDeposited, DT.UniqueIdForm121  "
                            sSql = sSql & " FROM ((DeducteeTransactionsRevised AS DT "
                            sSql = sSql & " INNER JOIN ChallanTranSerialRevised AS cts ON DT.Transactionid = cts.TransactionID ) "
                            sSql = sSql & " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID) "
                            sSql = sSql & " INNER JOIN HeadEntryTaxDepositRevised ON DT.Challanid = HeadEntryTaxDepositRevised.Challanid "
                            sSql = sSql & " where HeadEntryTaxDepositRevised.CH_Qtr = " & RevisedQtr & " "
                            sSql = sSql & " and DT.Orgid = '" & orgid & "' "
                            sSql = sSql & " and DT.Challanid='" & challanid & "' "
                            sSql = sSql & " and HeadEntryTaxDepositRevised.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & "  "
                            ' Flag 'A' rows from the revised tables, restricted to RevisedQtr
                            ' below.
                            sSql = sSql & " and DT.FormCode = '" & StrCmbFormCode & "'  and DT.RecordFlag ='A' "
                            sSql = sSql & " and DeducteeMasterRevised.Quarter=" & RevisedQtr & " "
                            ' [Pan] is compared with LIKE with no added wildcard, so this is a
                            ' whole-value match unless the typed text itself contains wildcard
                            ' characters.
                            sSql = sSql & " ) A where [Pan] like '" & QReplace(Me.txtDDSearch.Text) & "' order by [DD Record No] "
                        Case Else
                            ' Older-year PAN search with the shorter column list.
                            sSql = " Select * from ("
                            sSql = sSql & " SELECT DeducteeMaster.PanRefNumber, "
                            sSql = sSql & " iif(isnull(DT.RecordFlag,'')='',DeducteeMaster.RecordFlag,DT.RecordFlag) as [Record Flag], "
                            sSql = sSql & " iif(isnull(DT.DD_FVU_ch_Sequenceno,0)=0,HeadEntryTaxDeposit.rowno,DT.DD_FVU_ch_Sequenceno)  as [Challan No], "
                            sSql = sSql & " DT.DD_FVU_DD_Sequenceno as [DD Record No], "
                            sSql = sSql & " iif(isnull(DT.DDNameT,'')='',DeducteeMaster.FirstName,DT.DDNameT) as [Name], DeducteeMaster.PAN, "
                            sSql = sSql & " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, "
                            sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
                            sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
                            sSql = sSql & " DT.TOrgRate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
                            sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DeducteeMaster.DeducteeType , "
                            sSql = sSql & " DT.DateAmountPaid AS [Date of Payment] , DT.DDTypeT as RecptType , DT.FVUMode "
                            sSql = sSql & " FROM ((DeducteeTransactions AS DT "
                            sSql = sSql & " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
                            sSql = sSql & " INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) "
                            sSql = sSql & " INNER JOIN HeadEntryTaxDeposit ON DT.Challanid = HeadEntryTaxDeposit.Challanid "
                            sSql = sSql & " where HeadEntryTaxDeposit.CH_Qtr = " & RevisedQtr & " "
                            sSql = sSql & " and DT.Orgid = '" & orgid & "' "
                            sSql = sSql & " and DT.Challanid='" & challanid & "' "
                            sSql = sSql & " and HeadEntryTaxDeposit.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & "  "
                            ' Non-'A' rows only, optionally limited to bulk-update rows by
                            ' sFilter.
                            sSql = sSql & " and DT.FormCode = '" & StrCmbFormCode & "' and  DT.RecordFlag <>'A' "
                            If sFilter <> "" Then
                                sSql = sSql & " and DT.BulkUpdFlag=1 "
                            End If
                            sSql = sSql & " Union"
                            sSql = sSql & " SELECT DeducteeMasterRevised.PanRefNumber,"
                            sSql = sSql & " iif(isnull(DT.RecordFlag,'')='',DeducteeMasterRevised.RecordFlag,DT.RecordFlag) as [Record Flag], "
                            sSql = sSql & " iif(isnull(DT.DD_FVU_ch_Sequenceno,0)=0,HeadEntryTaxDepositRevised.rowno, DT.DD_FVU_ch_Sequenceno)  as [Challan No], "
                            sSql = sSql & " DT.DD_FVU_DD_Sequenceno as [DD Record No], "
                            sSql = sSql & " iif(isnull(DT.DDNameT,'')='',DeducteeMasterRevised.FirstName,DT.DDNameT) as [Name], "
                            sSql = sSql & " DeducteeMasterRevised.PAN, "
                            sSql = sSql & " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, "
                            sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
                            sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
                            sSql = sSql & " DT.TOrgRate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
                            sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DeducteeMasterRevised.DeducteeType , "
                            sSql = sSql & " DT.DateAmountPaid AS [Date of Payment] , DT.DDTypeT as RecptType , DT.FVUMode "
                            sSql = sSql & " FROM ((DeducteeTransactionsRevised AS DT "
                            sSql = sSql & " INNER JOIN ChallanTranSerialRevised AS cts ON DT.Transactionid = cts.TransactionID ) "
                            sSql = sSql & " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID) "
                            sSql = sSql & " INNER JOIN HeadEntryTaxDepositRevised ON DT.Challanid = HeadEntryTaxDepositRevised.Challanid "
                            sSql = sSql & " where HeadEntryTaxDepositRevised.CH_Qtr = " & RevisedQtr & " "
                            sSql = sSql & " and DT.Orgid = '" & orgid & "' "
                            sSql = sSql & " and DT.Challanid='" & challanid & "' "
                            sSql = sSql & " and HeadEntryTaxDepositRevised.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & "  "
                            sSql = sSql & " and DT.FormCode = '" & StrCmbFormCode & "'  and DT.RecordFlag ='A' "
                            sSql = sSql & " and DeducteeMasterRevised.Quarter=" & RevisedQtr & " "
                            ' Same whole-value PAN match for years before 2013.
                            sSql = sSql & " ) A where [Pan] like '" & QReplace(Me.txtDDSearch.Text) & "' order by [DD Record No] "
                    End Select
                Case 3 'DD Record No
                    ' Holds the parsed number, which is embedded in the query as a numeric literal
                    ' rather than quoted text.
                    Dim ddRecordNo As Long
                    ' The trimmed text must parse as a Long; text such as 12a or 1.5 shows a
                    ' message and exits before any query runs.
                    If Not Long.TryParse(Trim(txtDDSearch.Text), ddRecordNo) Then
                        ShowMessage("Enter integer value.", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                    'DDRecordNo
                    sSql = ""
                    Select Case gCurrentFinyear
                        Case Is >= 2013
                            sSql = " Select * from ("
                            sSql = sSql & " SELECT DeducteeMaster.PanRefNumber,"
                            sSql = sSql & " iif(isnull(DT.RecordFlag,'')='',DeducteeMaster.RecordFlag,DT.RecordFlag) as [Record Flag], "
                            ' In this mode and in the unfiltered listing the challan column is
                            ' aliased [Challan Seq.No.] instead of [Challan No], so the grid
                            ' header differs by search mode.
                            sSql = sSql & " iif(isnull(DT.DD_FVU_ch_Sequenceno,0)=0,HeadEntryTaxDeposit2013.rowno,DT.DD_FVU_ch_Sequenceno) as [Challan Seq.No.], "
                            sSql = sSql & " DT.DD_FVU_DD_Sequenceno as [DD Record No], "
                            sSql = sSql & " iif(isnull(DT.DDNameT,'')='',DeducteeMaster.FirstName,DT.DDNameT) as [Name], DeducteeMaster.PAN, "
                            sSql = sSql & " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, "
                            sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
                            sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
                            sSql = sSql & " DT.TOrgRate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
                            sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DeducteeMaster.DeducteeType , "
                            sSql = sSql & " DT.DateAmountPaid AS [Date of Payment] , DT.DDTypeT as RecptType ,DT.SectionCode ,DT.Option1 ,"
                            sSql = sSql & " isnull(DT.CertificateNo,'') as  CertificateNo , "
                            sSql = sSql & " isnull(DT.TDSDTAARate,'') as TDSDTAARate , "
                            sSql = sSql & " Isnull(DT.Natureofremittance,'') as  Natureofremittance , "
                            sSql = sSql & " Isnull(DT.UniAckNo,'') as  UniAckNo , "
                            sSql = sSql & " Isnull(DT.CountryMade,'') as CountryMade, DT.FVUMode, "
                            sSql = sSql & " isnull(DeducteeMaster.IsDeducteeResident,'') as  IsDeducteeResident , "
                            sSql = sSql & " isnull(DeducteeMaster.Permanentestablishment,'') as  Permanentestablishment, DT.IsTDSliable27EQ, DT.IsGrossedUp, DT.IsNewRegime, DT.IsTotalAmountDeposited, DT.UniqueIdForm121 "
                            sSql = sSql & " FROM ((DeducteeTransactions2013 AS DT "
                            sSql = sSql & " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
                            sSql = sSql & " INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) "
                            sSql = sSql & " INNER JOIN HeadEntryTaxDeposit2013 ON DT.Challanid = HeadEntryTaxDeposit2013.Challanid "
                            sSql = sSql & " where HeadEntryTaxDeposit2013.CH_Qtr = " & RevisedQtr & " "
                            sSql = sSql & " and DT.Orgid = '" & orgid & "' "
                            sSql = sSql & " and DT.Challanid='" & challanid & "' "
                            sSql = sSql & " and HeadEntryTaxDeposit2013.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & "  "
                            ' Main-table rows exclude flag 'A' and may be narrowed to bulk-update
                            ' rows.
                            sSql = sSql & " and DT.FormCode = '" & StrCmbFormCode & "' and  DT.RecordFlag <>'A' "
                            If sFilter <> "" Then
                                sSql = sSql & " and DT.BulkUpdFlag=1 "
                            End If
                            ' The revised half keeps the same [Challan Seq.No.] alias so the union
                            ' columns match by position.
                            sSql = sSql & " Union"
                            sSql = sSql & " SELECT DeducteeMasterRevised.PanRefNumber,"
                            sSql = sSql & " iif(isnull(DT.RecordFlag,'')='',DeducteeMasterRevised.RecordFlag,DT.RecordFlag) as [Record Flag], "
                            sSql = sSql & " iif(isnull(DT.DD_FVU_ch_Sequenceno,0)=0,HeadEntryTaxDepositRevised.rowno, DT.DD_FVU_ch_Sequenceno)  as [Challan Seq.No.], "
                            sSql = sSql & " DT.DD_FVU_DD_Sequenceno as [DD Record No], "
                            sSql = sSql & " iif(isnull(DT.DDNameT,'')='',DeducteeMasterRevised.FirstName,DT.DDNameT) as [Name], "
                            sSql = sSql & " DeducteeMasterRevised.PAN, "
                            sSql = sSql & " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, "
                            sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
                            sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
                            sSql = sSql & " DT.TOrgRate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
                            sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DeducteeMasterRevised.DeducteeType , "
                            sSql = sSql & " DT.DateAmountPaid AS [Date of Payment] , DT.DDTypeT as RecptType ,DT.SectionCode ,DT.Option1 , "
                            sSql = sSql & " isnull(DT.CertificateNo,'') as  CertificateNo , "
                            sSql = sSql & " isnull(DT.TDSDTAARate,'') as TDSDTAARate , "
                            sSql = sSql & " Isnull(DT.Natureofremittance,'') as  Natureofremittance , "
                            sSql = sSql & " Isnull(DT.UniAckNo,'') as  UniAckNo , "
                            sSql = sSql & " Isnull(DT.CountryMade,'') as CountryMade , DT.FVUMode, "
                            sSql = sSql & " isnull(DeducteeMasterRevised.IsDeducteeResident,'') as  IsDeducteeResident , "
                            sSql = sSql & " isnull(DeducteeMasterRevised.Permanentestablishment,'') as  Permanentestablishment, DT.IsTDSliable27EQ, DT.IsGrossedUp, DT.IsNewRegime, DT.IsTotalAmountDeposited, DT.UniqueIdForm121 "
                            sSql = sSql & " FROM ((DeducteeTransactionsRevised AS DT "
                            sSql = sSql & " INNER JOIN ChallanTranSerialRevised AS cts ON DT.Transactionid = cts.TransactionID ) "
                            sSql = sSql & " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID) "
                            sSql = sSql & " INNER JOIN HeadEntryTaxDepositRevised ON DT.Challanid = HeadEntryTaxDepositRevised.Challanid "
                            sSql = sSql & " where HeadEntryTaxDepositRevised.CH_Qtr = " & RevisedQtr & " "
                            sSql = sSql & " and DT.Orgid = '" & orgid & "' "
                            sSql = sSql & " and DT.Challanid='" & challanid & "' "
                            sSql = sSql & " and HeadEntryTaxDepositRevised.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & "  "
                            sSql = sSql & " and DT.FormCode = '" & StrCmbFormCode & "'  and DT.RecordFlag ='A' "
                            sSql = sSql & " and DeducteeMasterRevised.Quarter=" & RevisedQtr & " "
                            ' Example: entering 7 keeps only rows whose stored DD record number is
                            ' 7. Rows whose stored number is null or 0 never match, even though
                            ' they later receive a positional number in the grid.
                            sSql = sSql & " ) A " _
                                & " where [DD Record No] = " & ddRecordNo & " " _
                                & " order by [DD Record No] "
                        Case Else
                            ' Older-year record-number search with the shorter column list.
                            sSql = " Select * from ("
                            sSql = sSql & " SELECT DeducteeMaster.PanRefNumber,"
                            sSql = sSql & " iif(isnull(DT.RecordFlag,'')='',DeducteeMaster.RecordFlag,DT.RecordFlag) as [Record Flag], "
                            sSql = sSql & " iif(isnull(DT.DD_FVU_ch_Sequenceno,0)=0,HeadEntryTaxDeposit.rowno,DT.DD_FVU_ch_Sequenceno)  as [Challan Seq.No.], "
                            sSql = sSql & " DT.DD_FVU_DD_Sequenceno as [DD Record No], "
                            sSql = sSql & " iif(isnull(DT.DDNameT,'')='',DeducteeMaster.FirstName,DT.DDNameT) as [Name], DeducteeMaster.PAN, "
                            sSql = sSql & " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, "
                            sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
                            sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
                            sSql = sSql & " DT.TOrgRate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
                            sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DeducteeMaster.DeducteeType , "
                            sSql = sSql & " DT.DateAmountPaid AS [Date of Payment] , DT.DDTypeT as RecptType , DT.FVUMode "
                            sSql = sSql & " FROM ((DeducteeTransactions AS DT "
                            sSql = sSql & " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
                            sSql = sSql & " INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) "
                            sSql = sSql & " INNER JOIN HeadEntryTaxDeposit ON DT.Challanid = HeadEntryTaxDeposit.Challanid "
                            sSql = sSql & " where HeadEntryTaxDeposit.CH_Qtr = " & RevisedQtr & " "
                            sSql = sSql & " and DT.Orgid = '" & orgid & "' "
                            sSql = sSql & " and DT.Challanid='" & challanid & "' "
                            sSql = sSql & " and HeadEntryTaxDeposit.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & "  "
                            ' Non-'A' rows only, as in the other older-year queries.
                            sSql = sSql & " and DT.FormCode = '" & StrCmbFormCode & "' and  DT.RecordFlag <>'A' "
                            If sFilter <> "" Then
                                sSql = sSql & " and DT.BulkUpdFlag=1 "
                            End If
                            sSql = sSql & " Union"
                            sSql = sSql & " SELECT DeducteeMasterRevised.PanRefNumber,"
                            sSql = sSql & " iif(isnull(DT.RecordFlag,'')='',DeducteeMasterRevised.RecordFlag,DT.RecordFlag) as [Record Flag], "
                            sSql = sSql & " iif(isnull(DT.DD_FVU_ch_Sequenceno,0)=0,HeadEntryTaxDepositRevised.rowno, DT.DD_FVU_ch_Sequenceno)  as [Challan Seq.No.], "
                            sSql = sSql & " DT.DD_FVU_DD_Sequenceno as [DD Record No], "
                            sSql = sSql & " iif(isnull(DT.DDNameT,'')='',DeducteeMasterRevised.FirstName,DT.DDNameT) as [Name], "
                            sSql = sSql & " DeducteeMasterRevised.PAN, "
                            sSql = sSql & " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, "
                            sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
                            sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
                            sSql = sSql & " DT.TOrgRate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
                            sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DeducteeMasterRevised.DeducteeType , "
                            sSql = sSql & " DT.DateAmountPaid AS [Date of Payment] , DT.DDTypeT as RecptType , DT.FVUMode "
                            sSql = sSql & " FROM ((DeducteeTransactionsRevised AS DT "
                            sSql = sSql & " INNER JOIN ChallanTranSerialRevised AS cts ON DT.Transactionid = cts.TransactionID ) "
                            sSql = sSql & " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID) "
                            sSql = sSql & " INNER JOIN HeadEntryTaxDepositRevised ON DT.Challanid = HeadEntryTaxDepositRevised.Challanid "
                            sSql = sSql & " where HeadEntryTaxDepositRevised.CH_Qtr = " & RevisedQtr & " "
                            sSql = sSql & " and DT.Orgid = '" & orgid & "' "
                            sSql = sSql & " and DT.Challanid='" & challanid & "' "
                            sSql = sSql & " and HeadEntryTaxDepositRevised.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & "  "
                            sSql = sSql & " and DT.FormCode = '" & StrCmbFormCode & "'  and DT.RecordFlag ='A' "
                            sSql = sSql & " and DeducteeMasterRevised.Quarter=" & RevisedQtr & " "
                            ' Same numeric match for years before 2013.
                            sSql = sSql & " ) A " _
                                & " where [DD Record No] = " & ddRecordNo & " " _
                                & " order by [DD Record No] "
                    End Select
            End Select
        Else
            ' Unfiltered listing of every row for the challan, organisation, year, quarter and
            ' form code.
            sSql = ""
            Select Case gCurrentFinyear
                Case Is >= 2013
                    ' From 2013 on this listing returns the widest column set of all the queries.
                    sSql = " Select * from ("
                    sSql = sSql & " SELECT DeducteeMaster.PanRefNumber,"
                    sSql = sSql & " iif(isnull(DT.RecordFlag,'')='',DeducteeMaster.RecordFlag,DT.RecordFlag) as [Record Flag], "
                    sSql = sSql & " iif(isnull(DT.DD_FVU_ch_Sequenceno,0)=0,HeadEntryTaxDeposit2013.rowno,DT.DD_FVU_ch_Sequenceno)  as [Challan Seq.No.], "
                    sSql = sSql & " DT.DD_FVU_DD_Sequenceno as [DD Record No], "
                    sSql = sSql & " iif(isnull(DT.DDNameT,'')='',DeducteeMaster.FirstName,DT.DDNameT) as [Name], DeducteeMaster.PAN, "
                    sSql = sSql & " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, "
                    sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
                    sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
                    sSql = sSql & " DT.TOrgRate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
                    sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DeducteeMaster.DeducteeType , "
                    sSql = sSql & " DT.DateAmountPaid AS [Date of Payment] , DT.DDTypeT as RecptType , "
                    ' SectionCode is remapped for display: '94I' with Option1 '6' becomes '4IA'
                    ' and with '7' becomes '4IB'; '94J' with Option1 '3' becomes '4JA' and with
                    ' '4' becomes '4JB'. Any other combination shows the stored value, so 94J with
                    ' Option1 2 stays 94J. The search modes return the raw SectionCode instead.
                    sSql = sSql & " iif(Dt.[SectionCode]='94I' And DT.[Option1]='6','4IA',iif(Dt.[SectionCode]='94I' And DT.[Option1]='7','4IB',iif(Dt.[SectionCode]='94J' And DT.[Option1]='3','4JA',iif(Dt.[SectionCode]='94J' And DT.[Option1]='4','4JB',Dt.SectionCode)))) as [SectionCode], DT.Option1 , "
                    sSql = sSql & " isnull(DT.CertificateNo,'') as  CertificateNo , "
                    sSql = sSql & " isnull(DT.TDSDTAARate,'') as TDSDTAARate , "
                    sSql = sSql & " Isnull(DT.Natureofremittance,'') as  Natureofremittance , "
                    sSql = sSql & " Isnull(DT.UniAckNo,'') as  UniAckNo , "
                    ' Only this unfiltered 2013+ listing adds EmailId, Address, ContactNo and TIN,
                    ' plus the two AmtPaidExeed columns below, so these grid columns exist only
                    ' when no search text is entered.
                    sSql = sSql & " Isnull(DT.CountryMade,'') as CountryMade,"
                    sSql = sSql & " isnull(DT.EmailId,'') as  EmailId , "
                    sSql = sSql & " isnull(DT.DedAddress,'') as  Address , "
                    sSql = sSql & " isnull(DT.DedContact,'') as  ContactNo , "
                    sSql = sSql & " isnull(DT.DedTIN,'') as TIN, DT.FVUMode, "
                    sSql = sSql & " isnull(DeducteeMaster.IsDeducteeResident,'') as  IsDeducteeResident , "
                    sSql = sSql & " isnull(DeducteeMaster.Permanentestablishment,'') as  Permanentestablishment "
                    sSql = sSql & " , DT.AmtPaidExeedOneCrore "
                    sSql = sSql & " , DT.AmtPaidExeedTwentyLakh, DT.IsTDSliable27EQ, DT.IsGrossedUp, DT.IsNewRegime, DT.IsTotalAmountDeposited, DT.UniqueIdForm121 "
                    sSql = sSql & " FROM ((DeducteeTransactions2013 AS DT "
                    sSql = sSql & " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
                    sSql = sSql & " INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) "
                    sSql = sSql & " INNER JOIN HeadEntryTaxDeposit2013 ON DT.Challanid = HeadEntryTaxDeposit2013.Challanid "
                    sSql = sSql & " where HeadEntryTaxDeposit2013.CH_Qtr = " & RevisedQtr & " "
                    sSql = sSql & " and DT.Orgid = '" & orgid & "' "
                    sSql = sSql & " and DT.Challanid='" & challanid & "' "
                    ' The trailing and joins this condition to the FormCode condition on the next
                    ' line.
                    sSql = sSql & " and HeadEntryTaxDeposit2013.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & "  and "
                    sSql = sSql & " DT.FormCode = '" & StrCmbFormCode & "' and  DT.RecordFlag <>'A' "

                    ' The bulk-update restriction applies to the main half in the unfiltered
                    ' listing too.
                    If sFilter <> "" Then
                        sSql = sSql & " and DT.BulkUpdFlag=1 "
                    End If

                    ' The revised half below repeats every extra column, including the SectionCode
                    ' remapping, in the same order.
                    sSql = sSql & " Union"
                    sSql = sSql & " SELECT DeducteeMasterRevised.PanRefNumber,"
                    sSql = sSql & " iif(isnull(DT.RecordFlag,'')='',DeducteeMasterRevised.RecordFlag,DT.RecordFlag) as [Record Flag], "
                    sSql = sSql & " iif(isnull(DT.DD_FVU_ch_Sequenceno,0)=0,HeadEntryTaxDepositRevised.rowno, DT.DD_FVU_ch_Sequenceno)  as [Challan Seq.No.], "
                    sSql = sSql & " DT.DD_FVU_DD_Sequenceno as [DD Record No], "
                    sSql = sSql & " iif(isnull(DT.DDNameT,'')='',DeducteeMasterRevised.FirstName,DT.DDNameT) as [Name], DeducteeMasterRevised.PAN, "
                    sSql = sSql & " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, "
                    sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
                    sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
                    sSql = sSql & " DT.TOrgRate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
                    sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DeducteeMasterRevised.DeducteeType , "
                    ' The same SectionCode remapping is repeated here so both halves produce
                    ' matching display values for the union.
                    sSql = sSql & " DT.DateAmountPaid AS [Date of Payment] , DT.DDTypeT as RecptType ,iif(Dt.[SectionCode]='94I' And DT.[Option1]='6','4IA',iif(Dt.[SectionCode]='94I' And DT.[Option1]='7','4IB',iif(Dt.[SectionCode]='94J' And DT.[Option1]='3','4JA',iif(Dt.[SectionCode]='94J' And DT.[Option1]='4','4JB',Dt.SectionCode)))) as [SectionCode] ,DT.Option1 , "
                    sSql = sSql & " isnull(DT.CertificateNo,'') as  CertificateNo , "
                    sSql = sSql & " isnull(DT.TDSDTAARate,'') as TDSDTAARate , "
                    sSql = sSql & " Isnull(DT.Natureofremittance,'') as  Natureofremittance , "
                    sSql = sSql & " Isnull(DT.UniAckNo,'') as  UniAckNo , "
                    sSql = sSql & " Isnull(DT.CountryMade,'') as CountryMade,"
                    sSql = sSql & " isnull(DT.EmailId,'') as  EmailId , "
                    sSql = sSql & " isnull(DT.DedAddress,'') as  Address , "
                    sSql = sSql & " isnull(DT.DedContact,'') as  ContactNo , "
                    ' Contact columns are read from the revised transaction row, matching their
                    ' source in the main half.
                    sSql = sSql & " isnull(DT.DedTIN,'') as  TIN , DT.FVUMode, "
                    sSql = sSql & " isnull(DeducteeMasterRevised.IsDeducteeResident,'') as  IsDeducteeResident , "
                    sSql = sSql & " isnull(DeducteeMasterRevised.Permanentestablishment,'') as  Permanentestablishment "
                    sSql = sSql & " , DT.AmtPaidExeedOneCrore "
                    sSql = sSql & " , DT.AmtPaidExeedTwentyLakh, DT.IsTDSliable27EQ, DT.IsGrossedUp, DT.IsNewRegime, DT.IsTotalAmountDeposited, DT.UniqueIdForm121 "
                    sSql = sSql & " FROM ((DeducteeTransactionsRevised AS DT "
                    sSql = sSql & " INNER JOIN ChallanTranSerialRevised AS cts ON DT.Transactionid = cts.TransactionID ) "
                    sSql = sSql & " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID) "
                    sSql = sSql & " INNER JOIN HeadEntryTaxDepositRevised ON DT.Challanid = HeadEntryTaxDepositRevised.Challanid "
                    sSql = sSql & " where HeadEntryTaxDepositRevised.CH_Qtr = " & RevisedQtr & " "
                    sSql = sSql & " and DT.Orgid = '" & orgid & "' "
                    sSql = sSql & " and DT.Challanid='" & challanid & "' "
                    sSql = sSql & " and HeadEntryTaxDepositRevised.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & "  "
                    ' Flag 'A' revised rows are limited to the revised master's RevisedQtr on the
                    ' same line.
                    sSql = sSql & " and DT.FormCode = '" & StrCmbFormCode & "'  and DT.RecordFlag ='A' and DeducteeMasterRevised.Quarter=" & RevisedQtr & " "
                    ' No outer WHERE here; the derived table only orders the whole union by [DD
                    ' Record No].
                    sSql = sSql & " ) A order by [DD Record No]"

                Case Else
                    ' Before 2013 the unfiltered listing has the same short column list as the
                    ' search queries, with no SectionCode, contact or amount-threshold columns.
                    sSql = " Select * from ("
                    sSql = sSql & " SELECT DeducteeMaster.PanRefNumber,"
                    sSql = sSql & " iif(isnull(DT.RecordFlag,'')='',DeducteeMaster.RecordFlag,DT.RecordFlag) as [Record Flag], "
                    sSql = sSql & " iif(isnull(DT.DD_FVU_ch_Sequenceno,0)=0,HeadEntryTaxDeposit.rowno,DT.DD_FVU_ch_Sequenceno)  as [Challan Seq.No.], "
                    sSql = sSql & " DT.DD_FVU_DD_Sequenceno as [DD Record No], "
                    sSql = sSql & " iif(isnull(DT.DDNameT,'')='',DeducteeMaster.FirstName,DT.DDNameT) as [Name], DeducteeMaster.PAN, "
                    sSql = sSql & " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], "
                    sSql = sSql & " DT.TDSAmtUser AS TDS, "
                    sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
                    sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
                    sSql = sSql & " DT.TOrgRate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
                    sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DeducteeMaster.DeducteeType , "
                    sSql = sSql & " DT.DateAmountPaid AS [Date of Payment] , DT.DDTypeT as RecptType , DT.FVUMode "
                    sSql = sSql & " FROM ((DeducteeTransactions AS DT "
                    sSql = sSql & " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
                    sSql = sSql & " INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) "
                    sSql = sSql & " INNER JOIN HeadEntryTaxDeposit ON DT.Challanid = HeadEntryTaxDeposit.Challanid "
                    sSql = sSql & " where HeadEntryTaxDeposit.CH_Qtr = " & RevisedQtr & " "
                    sSql = sSql & " and DT.Orgid = '" & orgid & "' "
                    sSql = sSql & " and DT.Challanid='" & challanid & "' "
                    sSql = sSql & " and HeadEntryTaxDeposit.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & "  and "
                    ' Main-table rows exclude flag 'A'; the revised half supplies those.
                    sSql = sSql & " DT.FormCode = '" & StrCmbFormCode & "' and  DT.RecordFlag <>'A' "
                    If sFilter <> "" Then
                        sSql = sSql & " and DT.BulkUpdFlag=1 "
                    End If
                    ' Both older-year halves end at FVUMode so their columns line up.
                    sSql = sSql & " Union"
                    sSql = sSql & " SELECT DeducteeMasterRevised.PanRefNumber,"
                    sSql = sSql & " iif(isnull(DT.RecordFlag,'')='',DeducteeMasterRevised.RecordFlag,DT.RecordFlag) as [Record Flag], "
                    sSql = sSql & " iif(isnull(DT.DD_FVU_ch_Sequenceno,0)=0,HeadEntryTaxDepositRevised.rowno, DT.DD_FVU_ch_Sequenceno)  as [Challan Seq.No.], "
                    sSql = sSql & " DT.DD_FVU_DD_Sequenceno as [DD Record No], "
                    sSql = sSql & " iif(isnull(DT.DDNameT,'')='',DeducteeMasterRevised.FirstName,DT.DDNameT) as [Name],"
                    sSql = sSql & " DeducteeMasterRevised.PAN, "
                    sSql = sSql & " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], "
                    sSql = sSql & " DT.TDSAmtUser AS TDS, "
                    sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
                    sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
                    sSql = sSql & " DT.TOrgRate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
                    sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, "
                    sSql = sSql & " DT.Transactionid, DeducteeMasterRevised.DeducteeType, "
                    sSql = sSql & " DT.DateAmountPaid AS [Date of Payment] , DT.DDTypeT as RecptType , DT.FVUMode "
                    sSql = sSql & " FROM ((DeducteeTransactionsRevised AS DT "
                    sSql = sSql & " INNER JOIN ChallanTranSerialRevised AS cts ON DT.Transactionid = cts.TransactionID ) "
                    sSql = sSql & " INNER JOIN DeducteeMasterRevised ON DT.DeducteeId = DeducteeMasterRevised.DeducteeID) "
                    sSql = sSql & " INNER JOIN HeadEntryTaxDepositRevised ON DT.Challanid = HeadEntryTaxDepositRevised.Challanid "
                    sSql = sSql & " where HeadEntryTaxDepositRevised.CH_Qtr = " & RevisedQtr & " "
                    sSql = sSql & " and DT.Orgid = '" & orgid & "' "
                    sSql = sSql & " and DT.Challanid='" & challanid & "' "
                    sSql = sSql & " and HeadEntryTaxDepositRevised.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & "  "
                    sSql = sSql & " and DT.FormCode = '" & StrCmbFormCode & "'  and DT.RecordFlag ='A' "
                    sSql = sSql & " and DeducteeMasterRevised.Quarter=" & RevisedQtr & " "
                    ' Ordered by the stored DD record number, before any fallback numbers are
                    ' filled in, so filled rows do not re-sort.
                    sSql = sSql & " ) A order by [DD Record No]"
            End Select
        End If
        ' Pumps pending window messages so the form can repaint before the query blocks; queued
        ' clicks and keystrokes are also handled at this point.
        Application.DoEvents()
        ' getTable runs the built query and its result replaces dt. This call sits outside the Try
        ' below, so an exception from it reaches the caller instead of the message box.
        dt = ClsDLDataManager.getTable(sSql, True, False)
        ' c starts at 1 so the first row's fallback number is 1.
        c = 1
        Try

            Application.DoEvents()
            If dt.Rows.Count > 0 Then
                ' The select-all checkbox is shown only when there are rows and hidden again in
                ' the empty branch.
                ChkSelectAll.Visible = True
                ' The DD Record No column is made writable so the loop can store fallback numbers
                ' in the table before it is handed to the grid.
                dt.Columns("DD Record No").ReadOnly = False

                ' c advances on every row, so a fallback number equals the row's 1-based position
                ' in the sorted result, not a count of filled rows. Example: stored values 5,
                ' null, 0 become 5, 2, 3. A filled number can therefore equal another row's stored
                ' number.
                For chk = 0 To dt.Rows.Count - 1
                    ' IIf turns DBNull into 0, so null and zero stored values are both treated as
                    ' missing and replaced.
                    If IIf(IsDBNull(dt.Rows(chk).Item("DD Record No")), 0, dt.Rows(chk).Item("DD Record No")) = 0 Then
                        dt.Rows(chk).Item("DD Record No") = c
                    End If
                    c = c + 1
                Next
                Application.DoEvents()
                ' The grid receives the table only after fallback numbers are written, so the
                ' displayed DD Record No column never shows null or 0.
                DataGridFormat(DGDeducteeC3, dt, False)
                Application.DoEvents()

            Else
                Application.DoEvents()
                ' With no rows, the first two grid columns are removed and the select-all checkbox
                ' hidden, but only when the grid still has columns.
                If Me.DGDeducteeC3.Columns.Count > 0 Then
                    ' Each RemoveAt(0) removes whichever column is first at that moment, so these
                    ' two calls take the original first and second columns.
                    Me.DGDeducteeC3.Columns.RemoveAt(0)
                    Me.DGDeducteeC3.Columns.RemoveAt(0)
                    Me.ChkSelectAll.Visible = False
                End If
                Application.DoEvents()
                ' The no-record message appears only for a search; an empty unfiltered listing
                ' just leaves the grid empty.
                If Len(Me.txtDDSearch.Text) > 0 Then
                    Select Case CboDeducteeSearch.SelectedIndex
                        Case 1, 2, 3
                            ShowMessage("No Record Found !!! ", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing)
                    End Select
                End If
            End If

        Catch ex As Exception
            ' Errors raised while filling numbers or formatting the grid are shown as a plain
            ' message with an empty caption, and the method then returns normally.
            ShowMessage(ex.Message.ToString, MessageBoxButtons.OK, "", MessageBoxIcon.None, MessageBoxDefaultButton.Button1, Nothing)
        End Try
    End Sub
End Class
