' Lets the user choose which challans and which deductee transactions of the current quarter take
' part in a revised return, and stores that choice as bulk-update flags in the database. Challans
' load into DgvChSelect when the form is shown. Ticking challans and moving to the transaction
' page builds sSqlChallan, a quoted id list that limits the transactions loaded into DgvBulk.
' BtnChallan_Click writes CHBulkUpdFlag for challans and btnOk_Click writes BulkUpdFlag for ticked
' transactions, while unticking a challan or transaction rolls its revised copy back through
' RevertChallanValue or RevertValue. Each query picks the 2013 tables or the older ones from
' gCurrentFinyear, and closing the form runs both save handlers before resetting the deductee
' entry form.
Option Compare Text

Imports System.Data.OleDb


Imports DataAccessLayer
Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports GenricClass

''' <summary>
''' Two grids drive the form: DgvChSelect lists challans and DgvBulk lists their transactions, and
''' in both grids column 0 is the tick box that every handler reads. The fields below carry state
''' between event handlers. Nothing in the form resets them between uses, so the order in which
''' handlers run matters.
''' </summary>
Public Class FrmBulkUpdate
    ''' <summary>
    ''' Gates for the two "check all" handlers. Nothing here ever sets them to True, so those
    ''' handlers run whenever their grid has rows.
    ''' </summary>
    Private iCheckDD As Boolean = False
    Private cCheckDD As Boolean
    Private iCheckCC As Boolean = False
    Private cCheckCC As Boolean
    ''' <summary>
    ''' Used only by SearchRecord to validate the PAN format before a PAN search reaches the
    ''' database.
    ''' </summary>
    Dim pancheck As New PANDeductee
    ''' <summary>
    ''' Shared SQL buffer that FillAllChallan, FillAllDD, sShowDD, RevertValue and
    ''' RevertChallanValue overwrite. btnOk_Click and BtnChallan_Click declare a local sSql that
    ''' hides this field, so their statements never touch it.
    ''' </summary>
    Dim sSql As String = ""
    ''' <summary>
    ''' Challan ids of the ticked DgvChSelect rows, joined so that wrapping them as in ('...') gives
    ''' one quoted literal per challan. An empty string means no challan is selected. In that case
    ''' DgvBulk is disabled and no challan filter is added to the transaction queries.
    ''' </summary>
    Dim sSqlChallan As String = ""
    ''' <summary>
    ''' True from Load until the end of Shown, so that TbConMain_SelectedPageChanging ignores page
    ''' switches raised while the form is being built.
    ''' </summary>
    Dim SFirstLoad As Boolean = False
    ''' <summary>
    ''' Set once btnClose has shown the "no transactions" tooltip, so a second click on close goes
    ''' ahead instead of warning again.
    ''' </summary>
    Public IsMsgShown As Boolean = False
    ''' <summary>
    ''' Fills the read-only file-details property grid from the current return (form, quarter, year,
    ''' acknowledgement number) and then runs the challan save logic. The challan grid is filled
    ''' later, in the Shown handler, so if it has no rows yet the BtnChallan_Click call returns
    ''' without touching the database.
    ''' </summary>
    Private Sub FrmBulkUpdate_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load


        GlobalRevisedFunction.ChangeBackGroundImage(PnlBottom)
        GlobalRevisedFunction.ChangeBackGroundImage(PnlE)
        GlobalRevisedFunction.ChangeBackGroundImage(Pnlh)
        GlobalRevisedFunction.ChangeBackGroundImage(PnlD)

        SFirstLoad = True

        Dim sRetForm As String = ""
        Dim sRetQtr As String = ""
        Dim sRetFinYr As String = ""
        Dim sAckNumber As String = ""

        ' The four strings are passed by reference and filled by GetlabelvalueProp. They stay
        ' empty if it leaves them untouched, and the property grid then shows blank values.
        GlobalRevisedFunction.GetlabelvalueProp(sRetForm, sRetQtr, sRetFinYr, sAckNumber)

        Dim Formnumber As New Telerik.WinControls.UI.PropertyStoreItem(GetType(String), "Form No.", sRetForm.ToString, "Test", "File Details", True)
        Dim Quarter As New Telerik.WinControls.UI.PropertyStoreItem(GetType(String), "Quarter", sRetQtr.ToString, "Test", "File Details", True)
        Dim finyear As New Telerik.WinControls.UI.PropertyStoreItem(GetType(String), "Financial Year", sRetFinYr.ToString, "Test", "File Details", True)
        Dim Ackno As New Telerik.WinControls.UI.PropertyStoreItem(GetType(String), "Ack. No.", sAckNumber.ToString, "Test", "File Details", True)

        ' A RadPropertyStore lets the grid show these four loose values as properties without a
        ' backing class. All of them fall in the "File Details" category.
        Dim AcctStore As New Telerik.WinControls.UI.RadPropertyStore
        AcctStore.Add(Formnumber)
        AcctStore.Add(Quarter)
        AcctStore.Add(finyear)
        AcctStore.Add(Ackno)
        RadPropertyGrid1.SelectedObject = AcctStore


        DgvChSelect.BestFitColumns(Telerik.WinControls.UI.BestFitColumnMode.AllCells)
        BtnChallan_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Runs after Load, once the form is visible. It fixes the working quarter globals and then
    ''' loads the challans.
    ''' </summary>
    Private Sub FrmBulkUpdate_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        ' Later UPDATE and COUNT statements filter on gCurrentQuarter, while the SELECTs filter on
        ' RevisedQtr. Aligning the two here keeps both kinds of statement on the same quarter. For
        ' example, RevisedQtr 3 gives gCurrentQuarter 3 and sQuarter "Q3".
        gCurrentQuarter = RevisedQtr
        sQuarter = "Q" & RevisedQtr


        FillAllChallan()
        ' Setting the index also raises CboSearchType_SelectedIndexChanged, which clears
        ' txtSearch. SFirstLoad is lowered only after this, so page-change events raised during
        ' the fill stay suppressed.
        CboSearchType.SelectedIndex = 0
        SFirstLoad = False


    End Sub
    ''' <summary>
    ''' Loads every challan of the current organisation, form code, quarter and year, except rows
    ''' whose recordFlag is 'A', into DgvChSelect ordered by the revised serial number. From 2013
    ''' on, the query reads headentrytaxdeposit2013 and shows an empty cheque number column. Earlier
    ''' years read headentrytaxdeposit and its ChequeNo. The outer Select * From (...) A wrapper
    ''' exists only so that the ORDER BY can use the joined SerialNumber column.
    ''' </summary>
    Private Sub FillAllChallan()

        Dim dt As New DataTable
        ' The old binding is cleared first, so when no challan is found the grid is left empty
        ' rather than showing the previous result.
        DgvChSelect.DataSource = Nothing
        sSql = ""

        If gCurrentFinyear >= 2013 Then
            sSql = "Select * From ("
            sSql = sSql & " SELECT org.OrgId , het.Challanid ,  "
            sSql = sSql & " ChallanSerialRevised.SerialNumber, het.SectionCode, "
            sSql = sSql & " '' as [Cheque No], het.ChallanNo AS [Challan No], "
            sSql = sSql & " het.BSRCode AS [BSR Code], het.DateDeposit AS [Date of Deposit], "
            sSql = sSql & " het.BookEntry as [Book Entry],het.TaxActuallyDeposited AS [Tax Actual Deposited] ,"
            sSql = sSql & " het.IncomeTax AS [Income Tax], het.Surcharge, "
            ' Education cess and SHEC are shown as one rounded figure. For example, 12.40 + 5.30 =
            ' 17.70 shows as 18. Interest1 and Others1 default to 0 when null, so the grid never
            ' shows blanks for them.
            sSql = sSql & " Round((het.EducationCess + het.SHEC),0) as [EducationCess + SHEC], "
            sSql = sSql & " het.Interest, het.Others, "
            sSql = sSql & " het.Penalty, "
            sSql = sSql & " het.TotalAmount  as [Total Amount] , "
            sSql = sSql & " isnull(het.Interest1,0) as Interest1, "
            sSql = sSql & " isnull(het.Others1,0) as Others1 , "
            sSql = sSql & " Het.ChBulkUpdFlag "
            sSql = sSql & " FROM (OrganizationMaster AS org "
            sSql = sSql & " INNER JOIN headentrytaxdeposit2013 AS het ON org.OrgId = het.Orgid) "
            sSql = sSql & " INNER JOIN ChallanSerialRevised ON het.Challanid = ChallanSerialRevised.ChallnID "
            sSql = sSql & " where het.orgid = '" & My.Settings.gCurrentOrgID.ToString & "' "
            sSql = sSql & " and het.FormCode = '" & StrCmbFormCode & "' "
            sSql = sSql & " and het.CH_Qtr = " & RevisedQtr & " "
            sSql = sSql & " and het.FinYear = " & gCurrentFinyear & "  "
            sSql = sSql & " and het.recordFlag <> 'A' "
            sSql = sSql & " ) A order by SerialNumber "

        Else
            sSql = "Select * From ("
            sSql = sSql & " SELECT org.OrgId , het.Challanid ,  "
            sSql = sSql & " ChallanSerialRevised.SerialNumber, het.SectionCode, "
            sSql = sSql & " Het.ChequeNo as [Cheque No], het.ChallanNo AS [Challan No], "
            sSql = sSql & " het.BSRCode AS [BSR Code], het.DateDeposit AS [Date of Deposit], "
            sSql = sSql & " het.BookEntry as [Book Entry],het.TaxActuallyDeposited AS [Tax Actual Deposited] ,"
            sSql = sSql & " het.IncomeTax AS [Income Tax], het.Surcharge, "
            sSql = sSql & " Round((het.EducationCess + het.SHEC),0) as [EducationCess + SHEC], "
            sSql = sSql & " het.Interest, het.Others, "
            sSql = sSql & " het.Penalty, "
            sSql = sSql & " het.TotalAmount  as [Total Amount] , "
            sSql = sSql & " isnull(het.Interest1,0) as Interest1, "
            sSql = sSql & " isnull(het.Others1,0) as Others1, "
            sSql = sSql & " Het.ChBulkUpdFlag "
            sSql = sSql & " FROM (OrganizationMaster AS org "
            sSql = sSql & " INNER JOIN headentrytaxdeposit AS het ON org.OrgId = het.Orgid) "
            sSql = sSql & " INNER JOIN ChallanSerialRevised ON het.Challanid = ChallanSerialRevised.ChallnID "
            sSql = sSql & " where het.orgid = '" & My.Settings.gCurrentOrgID.ToString & "' "
            sSql = sSql & " and het.FormCode = '" & StrCmbFormCode & "' "
            sSql = sSql & " and het.CH_Qtr = " & RevisedQtr & " "
            sSql = sSql & " and het.FinYear = " & gCurrentFinyear & "  "
            sSql = sSql & " and het.recordFlag <> 'A' "
            sSql = sSql & " ) A order by SerialNumber "
        End If
        dt = Nothing
        dt = getTable(sSql, True)

        ' The label is updated before the empty check, so "Total No. of Challan : 0" is shown
        ' along with the "No Record Found" message.
        Label4.Text = "Total No. of Challan : " & dt.Rows.Count

        Try

            If dt.Rows.Count <= 0 Then
                ShowMessage("No Record Found !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                Exit Sub
            End If

            ' For years before 2013, each loaded challan's section code is passed to
            ' SetSectionCodeRevised along with its id before the grid is formatted. The 2013
            ' branch skips this step.
            If gCurrentFinyear < 2013 Then
                For ii As Integer = 0 To dt.Rows.Count - 1
                    SetSectionCodeRevised(dt.Rows(ii)("sectioncode").ToString, dt.Rows(ii)("challanid").ToString)
                Next
            Else

            End If

            DataGridFormat(DgvChSelect, dt)
        Catch Ex As Exception
            ShowMessage(Ex.Message.ToString, MessageBoxButtons.OK, "")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Loads the transactions of the selected challans into DgvBulk, optionally narrowed by one
    ''' search condition. ivalue matches the CboSearchType index: 1 challan number, 2 name
    ''' (substring match), 3 PAN, 4 section, 5 payment date, 6 deduction date, 7 amount paid, 8 tax
    ''' deposited, 9 rate, and 0 adds no condition. The challan restriction is read from the
    ''' sSqlChallan field, and the orgid and Finyear arguments supply the organisation and year
    ''' filters.
    ''' </summary>
    Private Sub FillAllDD(ByVal orgid As String, ByVal Finyear As Integer, Optional ByVal ivalue As Integer = 0, Optional ByVal iChall As String = "")
        Dim dt As New DataTable
        DgvBulk.DataSource = Nothing
        sSql = ""
        If gCurrentFinyear >= 2013 Then
            sSql = " Select * from ("
            sSql = sSql & " SELECT DeducteeMaster.PanRefNumber,"
            ' Deductee values held on the transaction win over the master record. An empty
            ' RecordFlag or DDNameT on the transaction falls back to the DeducteeMaster value, and
            ' a missing challan sequence number falls back to the challan header's rowno.
            sSql = sSql & " iif((isnull(DT.RecordFlag,''))='',DeducteeMaster.RecordFlag,DT.RecordFlag) as [Record Flag], "
            sSql = sSql & " iif(isnull(DT.DD_FVU_ch_Sequenceno,0)=0,HeadEntryTaxDeposit2013.rowno,DT.DD_FVU_ch_Sequenceno)  as [Challan SrNo], "
            sSql = sSql & " DT.DD_FVU_DD_Sequenceno as [DD Record No], "
            sSql = sSql & " iif((isnull(DT.DDNameT,'')=''),DeducteeMaster.FirstName,DT.DDNameT) as [Name], "
            sSql = sSql & " DeducteeMaster.PAN, "
            sSql = sSql & " DT.SectionCode as [Section Code], DT.DateTaxDeducted AS [Date of Deduction], "
            sSql = sSql & " DT.PaymentAmount AS [Amount Paid], "
            sSql = sSql & " DT.TDSAmtUser AS TDS, "
            sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
            sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
            sSql = sSql & " DT.TOrgRate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
            sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DeducteeMaster.DeducteeType , "
            sSql = sSql & " DT.DateAmountPaid AS [Date of Payment] , DT.DDTypeT as RecptType ,"
            sSql = sSql & " DT.Option1 ,DT.BulkUpdFlag "
            sSql = sSql & " FROM ((DeducteeTransactions2013 AS DT "
            sSql = sSql & " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
            sSql = sSql & " INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) "
            sSql = sSql & " INNER JOIN HeadEntryTaxDeposit2013 ON DT.Challanid = HeadEntryTaxDeposit2013.Challanid "
            sSql = sSql & " where HeadEntryTaxDeposit2013.CH_Qtr = " & RevisedQtr & " and DT.Orgid = '" & orgid & "' "
            sSql = sSql & " and HeadEntryTaxDeposit2013.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & "  and "
            sSql = sSql & " DT.FormCode = '" & StrCmbFormCode & "' and  DT.RecordFlag <> 'A' "

            Select Case ivalue
                Case 1
                    ' Single quotes in the search text are doubled so a value such as a name with
                    ' an apostrophe stays one SQL literal.
                    sSql = sSql & " And HeadEntryTaxDeposit2013.ChallanNo ='" & txtSearch.Text.Replace("'", "''") & "' "
                Case 2
                    sSql = sSql & " And DT.DDNameT like '%" & txtSearch.Text.Replace("'", "''") & "%' "
                Case 3
                    sSql = sSql & " And DeducteeMaster.Pan ='" & txtSearch.Text.Replace("'", "''") & "' "
                Case 4
                    sSql = sSql & " And DT.SectionCode ='" & txtSearch.Text.Replace("'", "''") & "' "
                Case 5
                    ' SearchRecord has already checked the text with IsDate. CDate parses it by
                    ' the current culture and Format turns it into yyyy-MM-dd, which CONVERT style
                    ' 120 reads back as a date. For example, "05/07/2013" under a day-first
                    ' culture becomes '2013-07-05'.
                    sSql = sSql & " And DT.DateAmountPaid = CONVERT(datetime, '" & Format(CDate(txtSearch.Text), "yyyy-MM-dd") & "', 120) "
                Case 6
                    sSql = sSql & " And DT.DateTaxDeducted = CONVERT(datetime, '" & Format(CDate(txtSearch.Text), "yyyy-MM-dd") & "', 120) "
                Case 7
                    ' Val reads the leading number and ignores the rest. For example, "1500.50"
                    ' gives 1500.5 and "12abc" gives 12, although SearchRecord only lets numeric
                    ' text through.
                    sSql = sSql & " And DT.PaymentAmount =" & Val(txtSearch.Text) & " "
                Case 8
                    sSql = sSql & " And DT.TotalTaxdeposited =" & Val(txtSearch.Text) & " "
                Case 9
                    sSql = sSql & " And DT.TOrgRate =" & Val(txtSearch.Text) & " "
                Case 0

            End Select

            ' sSqlChallan already holds the inner quote separators, so wrapping it in ('...')
            ' turns, for example, ids A and B into in ('A','B').
            If sSqlChallan.Length > 0 Then
                sSql = sSql & " And HeadEntryTaxDeposit2013.challanid in ('" & sSqlChallan.ToString & "' ) "
            End If

            sSql = sSql & " ) A order by [Challan SrNo],[DD Record No]"
        Else
            sSql = " Select * from ("
            sSql = sSql & " SELECT DeducteeMaster.PanRefNumber,"
            sSql = sSql & " iif((isnull(DT.RecordFlag,''))='',DeducteeMaster.RecordFlag,DT.RecordFlag) as [Record Flag], "
            sSql = sSql & " iif(DT.DD_FVU_ch_Sequenceno=0,HeadEntryTaxDeposit.rowno,DT.DD_FVU_ch_Sequenceno)  as [Challan SrNo] , "
            sSql = sSql & " DT.DD_FVU_DD_Sequenceno as [DD Record No], "
            sSql = sSql & " iif((isnull(DT.DDNameT,'')=''),DeducteeMaster.FirstName,DT.DDNameT) as [Name], "
            sSql = sSql & " DeducteeMaster.PAN, "
            sSql = sSql & " DT.SectionCode as [Section Code] , DT.DateTaxDeducted AS [Date of Deduction], "
            sSql = sSql & " DT.PaymentAmount AS [Amount Paid], "
            sSql = sSql & " DT.TDSAmtUser AS TDS, "
            sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
            sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
            sSql = sSql & " DT.TOrgRate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
            sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DeducteeMaster.DeducteeType , "
            sSql = sSql & " DT.DateAmountPaid AS [Date of Payment] , DT.DDTypeT as RecptType , DT.BulkUpdFlag  "
            sSql = sSql & " FROM ((DeducteeTransactions AS DT "
            sSql = sSql & " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
            sSql = sSql & " INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) "
            sSql = sSql & " INNER JOIN HeadEntryTaxDeposit ON DT.Challanid = HeadEntryTaxDeposit.Challanid "
            sSql = sSql & " where HeadEntryTaxDeposit.CH_Qtr = " & RevisedQtr & " "
            sSql = sSql & " and DT.Orgid = '" & orgid & "' "
            sSql = sSql & " and HeadEntryTaxDeposit.Orgid = '" & orgid & "' and DT.Finyear = " & Finyear & "  and "
            sSql = sSql & " DT.FormCode = '" & StrCmbFormCode & "' and  DT.RecordFlag <> 'A'  "

            Select Case ivalue
                Case 1
                    sSql = sSql & " And HeadEntryTaxDeposit.ChallanNo ='" & txtSearch.Text.Replace("'", "''") & "' "
                Case 2
                    sSql = sSql & " And DT.DDNameT like '%" & txtSearch.Text.Replace("'", "''") & "%' "
                Case 3
                    sSql = sSql & " And DeducteeMaster.Pan ='" & txtSearch.Text.Replace("'", "''") & "' "
                Case 4
                    sSql = sSql & " And DT.SectionCode ='" & txtSearch.Text.Replace("'", "''") & "' "
                Case 5
                    sSql = sSql & " And DT.DateAmountPaid = CONVERT(datetime, '" & Format(CDate(txtSearch.Text), "yyyy-MM-dd") & "', 120) "
                Case 6
                    sSql = sSql & " And DT.DateTaxDeducted = CONVERT(datetime, '" & Format(CDate(txtSearch.Text), "yyyy-MM-dd") & "', 120) "
                Case 7
                    sSql = sSql & " And DT.PaymentAmount =" & Val(txtSearch.Text) & " "
                Case 8
                    sSql = sSql & " And DT.TotalTaxdeposited =" & Val(txtSearch.Text) & " "
                Case 9
                    sSql = sSql & " And DT.TOrgRate =" & Val(txtSearch.Text) & " "
                Case 0
            End Select

            If sSqlChallan.Length > 0 Then
                sSql = sSql & " And HeadEntryTaxDeposit.challanid in ('" & sSqlChallan.ToString & "' ) "
            End If

            sSql = sSql & " ) A order by [Challan SrNo], [DD Record No]"
        End If

        ' The same renumbering is applied to the result in sShowDD.
        dt = getTable(sSql, True)
        Dim dtSno As Integer
        dtSno = 1

        Try
            If dt.Rows.Count > 0 Then
                For ii As Integer = 0 To dt.Rows.Count - 1
                    ' Rows whose DD Record No is 0 get a number from dtSno. dtSno goes up on every
                    ' row, not only on rows that are renumbered, so a filled-in value equals the
                    ' row's 1-based position in the sorted result. For example, stored values 5,
                    ' 0, 0 become 5, 2, 3.
                    If dt.Rows(ii).Item("DD Record No") = 0 Then
                        dt.Rows(ii).Item("DD Record No") = dtSno
                    End If
                    dtSno = dtSno + 1
                Next
                DataGridFormat(DgvBulk, dt)
                ' Label1 shows the global iTotalChallanDeductee, not the row count of this query,
                ' so the label does not change with the search filter.
                Label1.Text = iTotalChallanDeductee
            Else
                DataGridFormat(DgvBulk, dt)
                Label1.Text = iTotalChallanDeductee

                ' With no rows, column 0 is dropped after formatting. That is the column the other
                ' handlers read as the tick box.
                If DgvBulk.Columns.Count > 0 Then
                    DgvBulk.Columns.RemoveAt(0)
                End If

            End If
        Catch Ex As Exception
            ShowMessage(Ex.Message.ToString, MessageBoxButtons.OK, "")
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Ticks or clears column 0 on every DgvBulk row to match the toggle, and switches its caption
    ''' between "Clear" and "Check All". A disabled grid (no challan selected) is left unchanged.
    ''' Nothing is written to the database here. Ticked rows are saved by btnOk_Click, and
    ''' programmatically cleared rows are not reverted.
    ''' </summary>
    Private Sub ChkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSelectAll.ToggleStateChanged

        If DgvBulk.RowCount > 0 And iCheckDD = False Then
            If DgvBulk.Enabled = False Then
                Exit Sub
            End If
            For iii As Integer = 0 To DgvBulk.RowCount - 1
                If ChkSelectAll.Checked = True Then
                    DgvBulk.Rows(iii).Cells(0).Value = True
                    ChkSelectAll.Text = "Clear"
                Else
                    DgvBulk.Rows(iii).Cells(0).Value = False
                    ChkSelectAll.Text = "Check All"
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Saves both selections, refreshes the deductee entry form (frmDeducteeinfo) and closes this
    ''' form. If a challan is ticked but no transactions are loaded, the first click only shows a
    ''' tooltip and sets IsMsgShown, and the second click saves anyway.
    ''' </summary>
    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Dim IsSelected As Boolean = False


        If DgvChSelect.RowCount > 0 Then
            For iii As Integer = 0 To DgvChSelect.RowCount - 1
                If DgvChSelect.Rows(iii).Cells(0).Value = True Then

                    IsSelected = True
                    Exit For
                End If
            Next
        End If

        If IsSelected = True And IsMsgShown = False Then
            ' DgvBulk stays empty until the transaction page has been opened, so this is how the
            ' code notices that the user ticked challans but never reviewed their transactions.
            If DgvBulk.RowCount = 0 Then
                AddToolTip(lblTrans, "Please select any Transaction first.", "If you want to continue without transactions. Press continue again.", "info")
                IsMsgShown = True
                Return
            End If
        End If

        ' Order matters. BtnChallan_Click first writes the challan flags (or clears all flags when
        ' no challan is ticked), and btnOk_Click then sets BulkUpdFlag on the ticked transactions
        ' still in DgvBulk.
        BtnChallan_Click(sender, e)
        btnOk_Click(sender, e)

        ' The deductee entry form is put back into a neutral state: fields cleared and disabled,
        ' the lookup list hidden, and save and delete switched off. Its challan grid is then
        ' refilled with GetFilterRecord and the first challan selected.
        Clearcontrol(frmDeducteeinfo.GroupBox1)
        Desablecontrol(frmDeducteeinfo.GroupBox1)
        frmDeducteeinfo.lbPan.Text = ""
        frmDeducteeinfo.btnCreateMaster.Visible = False
        frmDeducteeinfo.btnCreateMaster.Enabled = False
        frmDeducteeinfo.lstviewDeductee.Visible = False
        frmDeducteeinfo.txtDeducteeName.Visible = True
        frmDeducteeinfo.txtDeducteeName.Width = 389

        frmDeducteeinfo.btnDelete.Enabled = False
        frmDeducteeinfo.btnSave.Enabled = False
        frmDeducteeinfo.TextBox6.Text = ""
        frmDeducteeinfo.TextBox7.Text = ""
        frmDeducteeinfo.TextBox9.Text = ""
        frmDeducteeinfo.FillChallanGrid(GetFilterRecord)
        frmDeducteeinfo.SelectChallan(0)

        ' The transaction group and its buttons are enabled only when the refilled challan grid
        ' has rows. When deductee rows exist, that grid also gets focus.
        If frmDeducteeinfo.DGChallanC3.RowCount <= 0 Then
            Desablecontrol(frmDeducteeinfo.GroupBox2)
            frmDeducteeinfo.btnaddTransaction.Enabled = False
            frmDeducteeinfo.btnModify.Enabled = False
            frmDeducteeinfo.btnDelete.Enabled = False
            frmDeducteeinfo.btnRevertData.Enabled = False
        Else
            Enabledcontrol(frmDeducteeinfo.GroupBox2)
            frmDeducteeinfo.btnaddTransaction.Enabled = True
            If frmDeducteeinfo.DGDeducteeC3.RowCount > 0 Then
                frmDeducteeinfo.DGDeducteeC3.Select()
            End If
        End If

        ' Dispose follows Close so that the next opening builds a fresh instance with its fields
        ' reset.
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Displays a manual tooltip for any control. 
    ''' </summary>
    ''' <param name="strObject">The control for which you want to display a tooltip for.</param>
    ''' <param name="strIconType">It can have values. info, err, warn, none.</param>
    Public Sub AddToolTip(ByVal strObject As Control, ByVal strTitleTxt As String, Optional ByVal strMsgTxt As String = "This is mandatory field.", Optional ByVal strIconType As String = "info")
        ' A new ToolTip is created on each call, shown as a balloon and displayed for 5000 ms.
        Dim toolTipMsg As New ToolTip()
        toolTipMsg.IsBalloon = True
        toolTipMsg.Active = True

        ' The checks use substring matches and run one after another, so a later match overrides
        ' an earlier one. For example, "info-warn" ends with the Warning icon. A value that
        ' matches none of them leaves the ToolTip's default icon.
        If strIconType.ToLower.Contains("info") Then
            toolTipMsg.ToolTipIcon = ToolTipIcon.Info
        End If
        If strIconType.ToLower.Contains("err") Then
            toolTipMsg.ToolTipIcon = ToolTipIcon.Error
        End If
        If strIconType.ToLower.Contains("warn") Then
            toolTipMsg.ToolTipIcon = ToolTipIcon.Warning
        End If
        If strIconType.ToLower.Contains("none") Then
            toolTipMsg.ToolTipIcon = ToolTipIcon.None
        End If

        toolTipMsg.ToolTipTitle = strTitleTxt
        ' SetToolTip also attaches the message as the control's hover text, so it reappears on
        ' mouse-over after the balloon closes.
        toolTipMsg.SetToolTip(strObject, strMsgTxt)

        'Show the ToolTip.
        toolTipMsg.Show(strMsgTxt, strObject, 5000)
    End Sub

    ''' <summary>
    ''' Sets BulkUpdFlag = 1 on each ticked DgvBulk transaction, all in one executeTransaction call.
    ''' The year decides between DeducteeTransactions and DeducteeTransactions2013. Unticked rows
    ''' are not reset here. That happens through DgvBulk_CellEndEdit, or through BtnChallan_Click
    ''' when no challan is selected.
    ''' </summary>
    Private Sub btnOk_Click(sender As System.Object, e As System.EventArgs) Handles btnOk.Click
        Dim sSqlTran As New ArrayList
        Dim sSql As String = ""
        Dim sUpdID As String = String.Empty

        If DgvBulk.RowCount > 0 Then
            For iii As Integer = 0 To DgvBulk.RowCount - 1
                If DgvBulk.Rows(iii).Cells(0).Value = True Then
                    sUpdID = ""

                    ' Transactionid comes from the hidden column that FillAllDD and sShowDD put in
                    ' the result set. Each statement is also restricted by organisation, year,
                    ' form code and gCurrentQuarter.
                    sUpdID = DgvBulk.Rows(iii).Cells("Transactionid").Value.ToString
                    If gCurrentFinyear < 2013 Then
                        sSql = "Update DeducteeTransactions Set "
                        sSql = sSql & " BulkUpdFlag=1  "
                        sSql = sSql & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                        sSql = sSql & " and Transactionid='" & sUpdID & "'  "
                        sSql = sSql & " and Finyear = " & gCurrentFinyear & " "
                        sSql = sSql & " and formcode = '" & StrCmbFormCode & "'  "
                        sSql = sSql & " and DDQtr=" & gCurrentQuarter & " "
                        sSqlTran.Add(sSql)
                    Else
                        sSql = "Update DeducteeTransactions2013 Set "
                        sSql = sSql & " BulkUpdFlag=1  "
                        sSql = sSql & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                        sSql = sSql & " and Transactionid='" & sUpdID & "'  "
                        sSql = sSql & " and Finyear = " & gCurrentFinyear & " "
                        sSql = sSql & " and formcode = '" & StrCmbFormCode & "'  "
                        sSql = sSql & " and DDQtr=" & gCurrentQuarter & " "
                        sSqlTran.Add(sSql)
                    End If

                End If
            Next
            ' An empty list, when nothing is ticked, skips the database call.
            If sSqlTran.Count > 0 Then
                executeTransaction(sSqlTran)

            End If
        Else

        End If
    End Sub

    Private Sub btnGo_Click(sender As System.Object, e As System.EventArgs) Handles btnGo.Click
        SearchRecord()
    End Sub
    ''' <summary>
    ''' Validates txtSearch against the chosen search type and then calls FillAllDD with that type
    ''' as ivalue. With text entered, index 0 (or any index outside 1–9) loads all transactions of
    ''' the selected challans. With no text, types 1–9 ask for a value and index 0 loads everything.
    ''' </summary>
    Private Sub SearchRecord()
        If Len(txtSearch.Text) > 0 Then
            Select Case CboSearchType.SelectedIndex

                Case 1
                    ' Text made only of spaces passes the Len check above but fails here, so
                    ' whitespace gets the per-type prompt instead of a query.
                    If Trim(txtSearch.Text).Length <= 0 Then
                        ShowMessage("Enter Challan no !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        txtSearch.Focus()
                        Exit Sub
                    End If

                    ' Challan numbers must be numeric. For example, "12345" passes and "12A45" is
                    ' rejected before any query runs.
                    If Not IsNumeric(Trim(txtSearch.Text)) Then
                        ShowMessage("Enter Numeric Value !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        txtSearch.Focus()
                        Exit Sub
                    End If
                    FillAllDD(My.Settings.gCurrentOrgID.ToString, gCurrentFinyear, 1, sSqlChallan)
                Case 2
                    If Trim(txtSearch.Text).Length <= 0 Then
                        ShowMessage("Enter Deductee name !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        txtSearch.Focus()
                        Exit Sub
                    End If
                    FillAllDD(My.Settings.gCurrentOrgID.ToString, gCurrentFinyear, 2, sSqlChallan)
                Case 3
                    If Trim(txtSearch.Text).Length <= 0 Then
                        ShowMessage("Enter Pan No !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        txtSearch.Focus()
                        Exit Sub
                    End If
                    ' The PAN is checked by PANDeductee.Panformatcheck. Only a value that passes
                    ' is used as an exact-match filter.
                    If pancheck.Panformatcheck(Trim(txtSearch.Text)) = False Then
                        ShowMessage("Please enter the Correct pan Format", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        txtSearch.Focus()
                        Exit Sub
                    End If
                    FillAllDD(My.Settings.gCurrentOrgID.ToString, gCurrentFinyear, 3, sSqlChallan)
                Case 4
                    If Trim(txtSearch.Text).Length <= 0 Then
                        ShowMessage("Enter Section Code !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        txtSearch.Focus()
                        Exit Sub
                    End If
                    FillAllDD(My.Settings.gCurrentOrgID.ToString, gCurrentFinyear, 4, sSqlChallan)
                ' Both date types share one check. SelectedIndex is passed straight through, so 5
                ' filters on payment date and 6 on deduction date.
                Case 5, 6
                    If Trim(txtSearch.Text).Length <= 0 Then
                        ShowMessage("Enter Date of Payment (dd/mm/yyyy) Format !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        txtSearch.Focus()
                        Exit Sub
                    End If
                    If Not IsDate(Trim(txtSearch.Text)) Then
                        ShowMessage("Enter Date of Payment (dd/mm/yyyy) Format !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        txtSearch.Focus()
                        Exit Sub
                    End If
                    FillAllDD(My.Settings.gCurrentOrgID.ToString, gCurrentFinyear, CboSearchType.SelectedIndex, sSqlChallan)
                ' IsNumeric guards the amount and rate searches. For example, "abc" is rejected
                ' here, so FillAllDD never sees it.
                Case 7, 8, 9
                    If Not IsNumeric(Trim(txtSearch.Text)) Then
                        ShowMessage("Enter Numeric Value !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                        txtSearch.Focus()
                        Exit Sub
                    End If
                    FillAllDD(My.Settings.gCurrentOrgID.ToString, gCurrentFinyear, CboSearchType.SelectedIndex, sSqlChallan)

                Case Else
                    FillAllDD(My.Settings.gCurrentOrgID.ToString, gCurrentFinyear, 0, sSqlChallan)
                    Exit Sub
            End Select
            Exit Sub
        End If

        Select Case CboSearchType.SelectedIndex
            Case 1, 2, 3, 4, 5, 6, 7, 8, 9
                ShowMessage("Enter the value  !!!", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                txtSearch.Focus()
                Exit Sub
            Case Else
        End Select
        FillAllDD(My.Settings.gCurrentOrgID.ToString, gCurrentFinyear, 0, sSqlChallan)
    End Sub
    ''' <summary>
    ''' Resets the search to "no filter" and reloads. Setting the index already clears txtSearch
    ''' through the SelectedIndexChanged handler, so SearchRecord falls through to the unfiltered
    ''' FillAllDD call.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As System.Object, e As System.EventArgs) Handles btnRefresh.Click
        CboSearchType.SelectedIndex = 0
        txtSearch.Text = ""
        DgvBulk.Visible = True

        SearchRecord()
    End Sub

    ''' <summary>
    ''' Clearing the text when the search type changes stops a value typed for one type being
    ''' checked or queried as another.
    ''' </summary>
    Private Sub CboSearchType_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CboSearchType.SelectedIndexChanged
        txtSearch.Text = ""
    End Sub

    ''' <summary>
    ''' Ticking sets every DgvChSelect row. Unticking clears only challans with no revised
    ''' transactions flagged U, D or A. Those challans stay ticked and the caption stays "Clear".
    ''' IsChallanInRevised is never reset inside the loop, so one such challan keeps "Clear" for all
    ''' later rows. Only grid values change here; the database flags are written when
    ''' BtnChallan_Click next runs.
    ''' </summary>
    Private Sub ChkCh_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkCh.ToggleStateChanged
        Dim IsChallanInRevised As Boolean = False
        If DgvChSelect.RowCount > 0 And iCheckCC = False Then
            For iii As Integer = 0 To DgvChSelect.RowCount - 1
                If ChkCh.Checked = True Then
                    DgvChSelect.Rows(iii).Cells(0).Value = True
                    ChkCh.Text = "Clear"
                Else
                    Dim iValue As Integer

                    ' One COUNT query is made per row. Val turns an empty or null scalar into 0,
                    ' so a failed lookup counts as "no revised rows".
                    iValue = CInt(Val(GetScalarValue("Select Count(*) from DeducteeTransactionsRevised where orgid='" & My.Settings.gCurrentOrgID & "' and Finyear=" & gCurrentFinyear & " and FormCode='" & gCurrentFormCode & "' and DDQtr=" & gCurrentQuarter & " And RecordFlag in ('U','D','A') and Challanid='" & DgvChSelect.Rows(iii).Cells("ChallanID").Value.ToString & "' ")))

                    If iValue > 0 Then
                        DgvChSelect.Rows(iii).Cells(0).Value = True
                        IsChallanInRevised = True
                    Else
                        DgvChSelect.Rows(iii).Cells(0).Value = False
                    End If
                    If IsChallanInRevised = True Then
                        ChkCh.Text = "Clear"
                    Else
                        ChkCh.Text = ("Check All")
                    End If

                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Loads DgvBulk for the transaction page. It uses the same columns and joins as FillAllDD but
    ''' no search filter, restricted to the challan id list iChID when one is given. The 2013 branch
    ''' takes Challan SrNo from ChallanTranSerial.ChallanSerial instead of the header's rowno
    ''' fallback.
    ''' </summary>
    Private Sub sShowDD(Optional ByVal iChID As String = "")
        Dim dt As New DataTable
        sSql = ""

        If gCurrentFinyear >= 2013 Then
            sSql = " Select * from ("
            sSql = sSql & " SELECT DeducteeMaster.PanRefNumber,"
            sSql = sSql & " iif(isnull(DT.RecordFlag,'')='', DeducteeMaster.RecordFlag,DT.RecordFlag) as [Record Flag], "
            sSql = sSql & " cts.ChallanSerial as [Challan SrNo], "
            sSql = sSql & " DT.DD_FVU_DD_Sequenceno as [DD Record No], "
            sSql = sSql & " iif(isnull(DT.DDNameT,'')='',DeducteeMaster.FirstName,DT.DDNameT) as [Name], "
            sSql = sSql & " DeducteeMaster.PAN, "
            sSql = sSql & " DT.SectionCode as [Section Code], DT.DateTaxDeducted AS [Date of Deduction], "
            sSql = sSql & " DT.PaymentAmount AS [Amount Paid], "
            sSql = sSql & " DT.TDSAmtUser AS TDS, "
            sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
            sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
            sSql = sSql & " DT.TOrgRate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
            sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DeducteeMaster.DeducteeType , "
            sSql = sSql & " DT.DateAmountPaid AS [Date of Payment] , DT.DDTypeT as RecptType ,"
            sSql = sSql & " DT.Option1 ,DT.BulkUpdFlag "
            sSql = sSql & " FROM ((DeducteeTransactions2013 AS DT "
            sSql = sSql & " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
            sSql = sSql & " INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) "
            sSql = sSql & " INNER JOIN HeadEntryTaxDeposit2013 ON DT.Challanid = HeadEntryTaxDeposit2013.Challanid "
            sSql = sSql & " where HeadEntryTaxDeposit2013.CH_Qtr = " & RevisedQtr & " "
            sSql = sSql & " and DT.Orgid = '" & My.Settings.gCurrentOrgID.ToString & "' "
            sSql = sSql & " and HeadEntryTaxDeposit2013.Orgid = '" & My.Settings.gCurrentOrgID.ToString & "' "
            sSql = sSql & " and DT.Finyear = " & gCurrentFinyear & "  and "
            sSql = sSql & " DT.FormCode = '" & StrCmbFormCode & "' and  DT.RecordFlag <> 'A' "
            ' iChID arrives already joined by TbConMain_SelectedPageChanging, so for ids A and B
            ' it becomes in ( 'A','B' ). An empty string loads the transactions of all challans.
            If iChID <> "" Then
                sSql = sSql & " And HeadEntryTaxDeposit2013.Challanid  in ( '" & iChID.ToString & "' ) "
            End If
            sSql = sSql & " ) B order by [Challan SrNo],[DD Record No]"
        Else

            sSql = " Select * from ("
            sSql = sSql & " SELECT DeducteeMaster.PanRefNumber,"
            sSql = sSql & " iif(isnull(DT.RecordFlag,'')='', DeducteeMaster.RecordFlag,DT.RecordFlag) as [Record Flag], "
            sSql = sSql & " iif(DT.DD_FVU_ch_Sequenceno=0,HeadEntryTaxDeposit.rowno,DT.DD_FVU_ch_Sequenceno)  as [Challan SrNo], "
            sSql = sSql & " DT.DD_FVU_DD_Sequenceno as [DD Record No], "
            sSql = sSql & " iif(isnull(DT.DDNameT,'')='',DeducteeMaster.FirstName,DT.DDNameT) as [Name], "
            sSql = sSql & " DeducteeMaster.PAN, "
            sSql = sSql & " DT.SectionCode as [Section Code] , DT.DateTaxDeducted AS [Date of Deduction], "
            sSql = sSql & " DT.PaymentAmount AS [Amount Paid], "
            sSql = sSql & " DT.TDSAmtUser AS TDS, "
            sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
            sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
            sSql = sSql & " DT.TOrgRate AS Rate, DT.ReasonforNonDeduction AS [Reason for Lower],"
            sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,DeducteeMaster.DeducteeType , "
            sSql = sSql & " DT.DateAmountPaid AS [Date of Payment] , DT.DDTypeT as RecptType , DT.BulkUpdFlag  "
            sSql = sSql & " FROM ((DeducteeTransactions AS DT "
            sSql = sSql & " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
            sSql = sSql & " INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) "
            sSql = sSql & " INNER JOIN HeadEntryTaxDeposit ON DT.Challanid = HeadEntryTaxDeposit.Challanid "
            sSql = sSql & " where HeadEntryTaxDeposit.CH_Qtr = " & RevisedQtr & " "
            sSql = sSql & " and DT.Orgid = '" & My.Settings.gCurrentOrgID.ToString & "' "
            sSql = sSql & " and HeadEntryTaxDeposit.Orgid = '" & My.Settings.gCurrentOrgID.ToString & "' "
            sSql = sSql & " and DT.Finyear = " & gCurrentFinyear & "  and "
            sSql = sSql & " DT.FormCode = '" & StrCmbFormCode & "' and  DT.RecordFlag <> 'A'  "
            If iChID <> "" Then
                sSql = sSql & " And DT.Challanid  in ( '" & iChID.ToString & "' ) "
            End If
            sSql = sSql & " ) B order by [Challan SrNo], [DD Record No]"
        End If
        dt = getTable(sSql, True)
        Dim dtSno As Integer
        dtSno = 1

        Try
            If dt.Rows.Count > 0 Then
                ' The select-all toggle is shown only when rows exist. It is never hidden again
                ' here.
                ChkSelectAll.Visible = True

                For ii As Integer = 0 To dt.Rows.Count - 1
                    If dt.Rows(ii).Item("DD Record No") = 0 Then
                        dt.Rows(ii).Item("DD Record No") = dtSno
                    End If
                    dtSno = dtSno + 1
                Next
                DataGridFormat(DgvBulk, dt)
                Label1.Text = iTotalChallanDeductee
            Else
                DataGridFormat(DgvBulk, dt)
                Label1.Text = iTotalChallanDeductee

                If DgvBulk.Columns.Count > 0 Then
                    DgvBulk.Columns.RemoveAt(0)
                End If
            End If

            ' Editing is allowed only when at least one challan is selected. Otherwise the grid is
            ' read-only and ChkSelectAll_CheckedChanged ignores it.
            If sSqlChallan.Length > 0 Then
                DgvBulk.Enabled = True
            Else
                DgvBulk.Enabled = False
            End If
        Catch Ex As Exception
            ShowMessage(Ex.Message.ToString, MessageBoxButtons.OK, "")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds sSqlChallan from the ticked challans and writes the choice to the database. With a
    ''' selection, ticked challans get CHBulkUpdFlag = 1 and every other non-'A' challan of the
    ''' quarter gets 0. With none, every challan flag and every transaction BulkUpdFlag of the
    ''' quarter is reset in one transaction. With no rows in the grid, nothing is written and
    ''' sSqlChallan stays empty.
    ''' </summary>
    Private Sub BtnChallan_Click(sender As System.Object, e As System.EventArgs) Handles btnChallan.Click
        Dim sSql As String = "", sSql1 As String = ""
        Dim sUpdID As String = String.Empty

        ' Reset first, so a challan unticked since the last call drops out of the list.
        sSqlChallan = ""

        If DgvChSelect.RowCount > 0 Then
            For iii As Integer = 0 To DgvChSelect.RowCount - 1
                If DgvChSelect.Rows(iii).Cells(0).Value = True Then
                    If sSqlChallan.Length <= 0 Then
                        sSqlChallan = DgvChSelect.Rows(iii).Cells("Challanid").Value.ToString
                    Else
                        ' Ids are joined with a quote-comma-quote separator so that wrapping the
                        ' whole string in ('...') gives one quoted literal per challan.
                        sSqlChallan = sSqlChallan & " ','" & DgvChSelect.Rows(iii).Cells("Challanid").Value.ToString
                    End If
                End If
            Next

            If sSqlChallan.Length > 0 Then


                If gCurrentFinyear >= 2013 Then
                    sSql = "Update HeadEntryTaxDeposit2013 Set "
                    sSql = sSql & " CHBulkUpdFlag=1  "
                    sSql = sSql & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                    ' Replace collapses any doubled quote pair back to single quotes before the
                    ' list is embedded.
                    sSql = sSql & " and Challanid in ('" & sSqlChallan.Replace("''", "'").ToString & "')  "
                    sSql = sSql & " and Finyear = " & gCurrentFinyear & " "
                    sSql = sSql & " and formcode = '" & StrCmbFormCode & "'  "
                    sSql = sSql & " and Ch_Qtr=" & gCurrentQuarter & " "
                    sSql = sSql & " and RecordFlag <> 'A' "

                Else
                    sSql = "Update HeadEntryTaxDeposit Set "
                    sSql = sSql & " CHBulkUpdFlag=1  "
                    sSql = sSql & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                    sSql = sSql & " and Challanid in ('" & sSqlChallan.Replace("''", "'").ToString & "')  "
                    sSql = sSql & " and Finyear = " & gCurrentFinyear & " "
                    sSql = sSql & " and formcode = '" & StrCmbFormCode & "'  "
                    sSql = sSql & " and Ch_Qtr=" & gCurrentQuarter & " "
                    sSql = sSql & " and RecordFlag <> 'A' "
                End If
                ' This call and the one below are two separate executequery calls, not one
                ' transaction. The first flags the selected challans and the second clears the
                ' rest.
                executequery(sSql, True)

                sSql1 = ""

                ' The clearing statement is built from the text of the setting statement. It
                ' depends on the exact substrings "CHBulkUpdFlag=1" and "and Challanid in "
                ' appearing above, so changing their spacing or case would leave the second
                ' statement identical to the first.
                sSql1 = sSql.Replace("CHBulkUpdFlag=1", "CHBulkUpdFlag=0")
                sSql1 = sSql1.Replace("and Challanid in ", "and Challanid not in ")

                executequery(sSql1, True)

            Else
                Dim sSqlTran2 As New ArrayList
                If gCurrentFinyear >= 2013 Then
                    sSql = "Update HeadEntryTaxDeposit2013 Set "
                    sSql = sSql & " CHBulkUpdFlag=0  "
                    sSql = sSql & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                    sSql = sSql & " and Finyear = " & gCurrentFinyear & " "
                    sSql = sSql & " and formcode = '" & StrCmbFormCode & "'  "
                    sSql = sSql & " and Ch_Qtr=" & gCurrentQuarter & " "
                    sSql = sSql & " and RecordFlag <> 'A' "
                    sSqlTran2.Add(sSql)

                    ' Clearing every transaction's BulkUpdFlag here means that deselecting all
                    ' challans also drops every transaction choice for the quarter. This statement
                    ' filters on gCurrentFormCode, where the challan statement uses
                    ' StrCmbFormCode.
                    sSql = "Update DeducteeTransactions2013 Set BulkUpdFlag = 0 "
                    sSql = sSql & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                    sSql = sSql & " and Finyear=" & gCurrentFinyear & " "
                    sSql = sSql & " and DDqtr=" & gCurrentQuarter & " "
                    sSql = sSql & " and Formcode='" & gCurrentFormCode & "' "
                    sSqlTran2.Add(sSql)
                Else
                    sSql = "Update HeadEntryTaxDeposit Set "
                    sSql = sSql & " CHBulkUpdFlag=0  "
                    sSql = sSql & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                    sSql = sSql & " and Finyear = " & gCurrentFinyear & " "
                    sSql = sSql & " and formcode = '" & StrCmbFormCode & "'  "
                    sSql = sSql & " and Ch_Qtr=" & gCurrentQuarter & " "
                    sSql = sSql & " and RecordFlag <> 'A' "
                    sSqlTran2.Add(sSql)

                    sSql = "Update DeducteeTransactions Set BulkUpdFlag = 0 "
                    sSql = sSql & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                    sSql = sSql & " and Finyear=" & gCurrentFinyear & " "
                    sSql = sSql & " and DDqtr=" & gCurrentQuarter & " "
                    sSql = sSql & " and Formcode='" & gCurrentFormCode & "' "
                    sSqlTran2.Add(sSql)

                End If

                executeTransaction(sSqlTran2)

            End If

            ' The same enable rule as in sShowDD, applied after every save, so the transaction
            ' grid follows the current challan selection.
            If sSqlChallan.Length > 0 Then
                DgvBulk.Enabled = True
            Else
                DgvBulk.Enabled = False
            End If

        Else

        End If

    End Sub
    ''' <summary>
    ''' Undoes the revision of one transaction. It reads the transaction's current values from the
    ''' base tables and copies them over its DeducteeTransactionsRevised row, marking RecordFlag 'O'
    ''' and clearing DTAmtFlag. It then marks the base row 'O' with BulkUpdFlag 0 and resets the
    ''' deductee's name flags in both master tables. All statements run in one executeTransaction
    ''' after the reader is closed.
    ''' </summary>
    Private Sub RevertValue(ByVal trid As String)
        Dim sSqlTran As New ArrayList
        Dim sSql_1 As String = ""
        Dim DeducteeId As String = ""

        sSql = ""

        If gCurrentFinyear >= 2013 Then

            sSql = "SELECT DeducteeMaster.FirstName as [Name],"
            sSql = sSql & " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, "
            sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
            sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
            sSql = sSql & " DT.TOrgRate as [Rate],DT.ReasonforNonDeduction AS [Reason for Lower],"
            sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,"
            sSql = sSql & " DeducteeMaster.DeducteeType , DT.DateAmountPaid AS [Date of Payment],DeducteeMaster.RecptType ,DT.SectionCode "
            sSql = sSql & " FROM ((DeducteeTransactions2013 AS DT "
            sSql = sSql & " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
            sSql = sSql & " INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) "
            sSql = sSql & " INNER JOIN HeadEntryTaxDeposit2013 ON DT.Challanid = HeadEntryTaxDeposit2013.Challanid "
            ' The 2013 branch selects the challan by month through GetQtrMonth(RevisedQtr), whose
            ' result is placed after "in" as it is. The older branch filters on CH_Qtr.
            sSql = sSql & " where HeadEntryTaxDeposit2013.ChallanMonth in " & GetQtrMonth(RevisedQtr) & " "
            sSql = sSql & " and DT.Orgid = '" & My.Settings.gCurrentOrgID & "' "
            sSql = sSql & " and HeadEntryTaxDeposit2013.Orgid = '" & My.Settings.gCurrentOrgID & "' "
            sSql = sSql & " and DT.Finyear = " & gCurrentFinyear & "  "
            sSql = sSql & " and DT.FormCode = '" & StrCmbFormCode & "'  "
            sSql = sSql & " and DT.Transactionid='" & Convert.ToString(trid) & "'"

        Else

            sSql = "SELECT DeducteeMaster.FirstName as [Name],"
            sSql = sSql & " DT.DateTaxDeducted AS [Date of Deduction], DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, "
            sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], DT.SHECAmtUser AS SHEC, "
            sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, DT.TotalTaxdeposited AS TotalTaxDeposited, "
            sSql = sSql & " DT.TOrgRate as [Rate],DT.ReasonforNonDeduction AS [Reason for Lower],"
            sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,"
            sSql = sSql & " DeducteeMaster.DeducteeType , DT.DateAmountPaid AS [Date of Payment],DeducteeMaster.RecptType "
            sSql = sSql & " FROM ((DeducteeTransactions AS DT "
            sSql = sSql & " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
            sSql = sSql & " INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) "
            sSql = sSql & " INNER JOIN HeadEntryTaxDeposit ON DT.Challanid = HeadEntryTaxDeposit.Challanid "
            sSql = sSql & " where HeadEntryTaxDeposit.CH_Qtr = " & RevisedQtr & " "
            sSql = sSql & " and DT.Orgid = '" & My.Settings.gCurrentOrgID & "' "
            sSql = sSql & " and HeadEntryTaxDeposit.Orgid = '" & My.Settings.gCurrentOrgID & "' and DT.Finyear = " & gCurrentFinyear & "  "
            sSql = sSql & " and DT.FormCode = '" & StrCmbFormCode & "'  "
            sSql = sSql & " and DT.Transactionid='" & Convert.ToString(trid) & "'"
        End If

        Dim DR1 As OleDbDataReader = getDataReader(sSql)
        ' Only the first matching row is used. If none matches, HasRows is False, no statements
        ' are added, and the empty list still reaches executeTransaction.
        DR1.Read()

        If DR1.HasRows Then
            DeducteeId = DR1("DeducteeId").ToString()
            If gCurrentFinyear >= 2013 Then


                sSql_1 = "Update DeducteeTransactionsRevised Set "
                ' An empty amount becomes 0 before CDbl. For example, an empty Amount Paid is
                ' written as PaymentAmount=0.
                sSql_1 = sSql_1 & " PaymentAmount=" & CDbl(IIf(DR1("Amount Paid").ToString = "", 0, DR1("Amount Paid").ToString)) & " , "
                ' Each date goes through CDate, FormatDate_ddmmyyyy and ConvertDateForSQL. If the
                ' formatted text is empty, today's short date is used instead. CDate runs before
                ' that check, so a null date column is not covered by the fallback.
                sSql_1 = sSql_1 & " DateTaxDeducted='" & ConvertDateForSQL(IIf(Convert.ToString(FormatDate_ddmmyyyy(CDate(DR1("Date of Deduction")))) = "", (Now.Date).ToShortDateString().ToString, Convert.ToString(FormatDate_ddmmyyyy(CDate(DR1("Date of Deduction")))))) & "' , "
                sSql_1 = sSql_1 & " DateAmountPaid='" & ConvertDateForSQL(IIf(Convert.ToString(FormatDate_ddmmyyyy(CDate(DR1("Date of Payment")))) = "", (Now.Date).ToShortDateString().ToString, Convert.ToString(FormatDate_ddmmyyyy(CDate(DR1("Date of Payment")))))) & "' , "
                sSql_1 = sSql_1 & " TDSAmtUser=" & CDbl(IIf((DR1("TDS").ToString()) = "", 0, DR1("TDS").ToString())) & " , "
                sSql_1 = sSql_1 & " SurchargeAmtUser=" & CDbl(IIf((DR1("Surcharge").ToString()) = "", 0, DR1("Surcharge").ToString())) & " , "
                sSql_1 = sSql_1 & " ECAmtUser= " & CDbl(DR1("Education Cess")) & " , "
                sSql_1 = sSql_1 & " SHECAmtUser= " & CDbl(DR1("SHEC")) & " , "
                sSql_1 = sSql_1 & " TotalAmtUser= " & CDbl(IIf((DR1("TotalTaxDeducted").ToString()) = "", 0, DR1("TotalTaxDeducted").ToString())) & " , "
                sSql_1 = sSql_1 & " TotalTaxDeductedorCollected=" & CDbl(IIf((DR1("TotalTaxDeducted").ToString()) = "", 0, DR1("TotalTaxDeducted").ToString())) & " , "
                sSql_1 = sSql_1 & " TotalTaxDeposited=" & CDbl(IIf((DR1("TotalTaxDeposited").ToString()) = "", 0, DR1("TotalTaxDeposited").ToString())) & " , "
                sSql_1 = sSql_1 & " ReasonforNondeduction='" & Trim(DR1("Reason for Lower").ToString()).Replace("'", "''") & "' , "
                ' Book entry is normalised to the text "True" or "False". Any value other than a
                ' case-insensitive "TRUE", including null, is stored as "False".
                sSql_1 = sSql_1 & " BookEntry='" & (IIf(DR1("Book Entry").ToString().ToUpper() = "TRUE", "True", "False")) & "' , "
                sSql_1 = sSql_1 & " RecordFlag ='O' , "
                sSql_1 = sSql_1 & " TOrgRate =" & DR1("Rate") & " , "
                sSql_1 = sSql_1 & " DDTypeT =" & DR1("DeducteeType") & " , "
                sSql_1 = sSql_1 & " DDNameT ='" & DR1("Name").ToString.Replace("'", "''") & "' , "
                ' Only the 2013 branch copies the section code back. A null code is stored as an
                ' empty string.
                sSql_1 = sSql_1 & " SectionCode ='" & IIf(IsDBNull(DR1("SectionCode")), "", DR1("SectionCode").ToString.Replace("'", "''")) & "' , "
                sSql_1 = sSql_1 & " DTAmtFlag = '' "
                sSql_1 = sSql_1 & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                sSql_1 = sSql_1 & " and Transactionid='" & Convert.ToString(trid) & "' "
                sSql_1 = sSql_1 & " and Finyear=" & gCurrentFinyear & " "
                sSqlTran.Add(sSql_1)

                sSql_1 = "Update DeducteeTransactions2013 Set RecordFlag = 'O',DTAmtFlag ='' , "
                sSql_1 = sSql_1 & " DDTypeT =" & DR1("DeducteeType") & ", "
                sSql_1 = sSql_1 & " DDNameT ='" & DR1("Name").ToString.Replace("'", "''") & "' ,"
                sSql_1 = sSql_1 & " BulkUpdFlag = 0 "
                sSql_1 = sSql_1 & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                sSql_1 = sSql_1 & " and Transactionid='" & Convert.ToString(trid) & "' "
                sSql_1 = sSql_1 & " and Finyear=" & gCurrentFinyear & " "
                sSqlTran.Add(sSql_1)
            Else
                sSql_1 = "Update DeducteeTransactionsRevised Set "
                sSql_1 = sSql_1 & " PaymentAmount=" & CDbl(IIf(DR1("Amount Paid").ToString = "", 0, DR1("Amount Paid").ToString)) & " , "
                sSql_1 = sSql_1 & " DateTaxDeducted='" & ConvertDateForSQL(IIf(Convert.ToString(FormatDate_ddmmyyyy(CDate(DR1("Date of Deduction")))) = "", (Now.Date).ToShortDateString().ToString, Convert.ToString(FormatDate_ddmmyyyy(CDate(DR1("Date of Deduction")))))) & "' , "
                sSql_1 = sSql_1 & " DateAmountPaid='" & ConvertDateForSQL(IIf(Convert.ToString(FormatDate_ddmmyyyy(CDate(DR1("Date of Payment")))) = "", (Now.Date).ToShortDateString().ToString, Convert.ToString(FormatDate_ddmmyyyy(CDate(DR1("Date of Payment")))))) & "' , "
                sSql_1 = sSql_1 & " TDSAmtUser=" & CDbl(IIf((DR1("TDS").ToString()) = "", 0, DR1("TDS").ToString())) & " , "
                sSql_1 = sSql_1 & " SurchargeAmtUser=" & CDbl(IIf((DR1("Surcharge").ToString()) = "", 0, DR1("Surcharge").ToString())) & " , "
                sSql_1 = sSql_1 & " ECAmtUser= " & CDbl(DR1("Education Cess")) & " , "
                sSql_1 = sSql_1 & " SHECAmtUser= " & CDbl(DR1("SHEC")) & " , "
                sSql_1 = sSql_1 & " TotalAmtUser= " & CDbl(IIf((DR1("TotalTaxDeducted").ToString()) = "", 0, DR1("TotalTaxDeducted").ToString())) & " , "
                sSql_1 = sSql_1 & " TotalTaxDeductedorCollected=" & CDbl(IIf((DR1("TotalTaxDeducted").ToString()) = "", 0, DR1("TotalTaxDeducted").ToString())) & " , "
                sSql_1 = sSql_1 & " TotalTaxDeposited=" & CDbl(IIf((DR1("TotalTaxDeposited").ToString()) = "", 0, DR1("TotalTaxDeposited").ToString())) & " , "
                sSql_1 = sSql_1 & " ReasonforNondeduction='" & Trim(DR1("Reason for Lower").ToString()).Replace("'", "''") & "' , "
                sSql_1 = sSql_1 & " BookEntry='" & (IIf(DR1("Book Entry").ToString().ToUpper() = "TRUE", "True", "False")) & "' , "
                sSql_1 = sSql_1 & " RecordFlag ='O' , "
                sSql_1 = sSql_1 & " TOrgRate =" & DR1("Rate") & " , "
                sSql_1 = sSql_1 & " DDTypeT =" & DR1("DeducteeType") & " , "
                sSql_1 = sSql_1 & " DDNameT ='" & DR1("Name").ToString.Replace("'", "''") & "' , "
                sSql_1 = sSql_1 & " DTAmtFlag = '' "
                sSql_1 = sSql_1 & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                sSql_1 = sSql_1 & " and Transactionid='" & Convert.ToString(trid) & "' "
                sSql_1 = sSql_1 & " and Finyear=" & gCurrentFinyear & " "
                sSqlTran.Add(sSql_1)

                sSql_1 = "Update DeducteeTransactions Set RecordFlag = 'O',DTAmtFlag ='' , "
                sSql_1 = sSql_1 & " DDTypeT =" & DR1("DeducteeType") & ", "
                sSql_1 = sSql_1 & " DDNameT ='" & DR1("Name").ToString.Replace("'", "''") & "' ,"
                sSql_1 = sSql_1 & " BulkUpdFlag = 0 "
                sSql_1 = sSql_1 & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                sSql_1 = sSql_1 & " and Transactionid='" & Convert.ToString(trid) & "' "
                sSql_1 = sSql_1 & " and Finyear=" & gCurrentFinyear & " "
                sSqlTran.Add(sSql_1)
            End If

            ' Deductee masters are reset in two ways. A master with PanUpdateFlag other than 'PU'
            ' gets RecordFlag 'O' and a cleared DNameFlag. A 'PU' master only has DNameFlag
            ' cleared, which keeps its record flag. This is done in DeducteeMasterRevised for the
            ' current quarter and in DeducteeMaster.
            sSql_1 = "Update DeducteeMasterRevised Set RecordFlag = 'O' ,DNameFlag = ''"
            sSql_1 = sSql_1 & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
            sSql_1 = sSql_1 & " and DeducteeID='" & DeducteeId.ToString & "' and PanUpdateFlag<>'PU' And Quarter=" & gCurrentQuarter & " "

            sSqlTran.Add(sSql_1)

            sSql_1 = "Update DeducteeMasterRevised Set DNameFlag = ''"
            sSql_1 = sSql_1 & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
            sSql_1 = sSql_1 & " and DeducteeID='" & DeducteeId.ToString & "' and PanUpdateFlag='PU' And Quarter=" & gCurrentQuarter & "  "

            sSqlTran.Add(sSql_1)
            sSql_1 = "Update DeducteeMaster Set RecordFlag = 'O', DNameFlag = ''"
            sSql_1 = sSql_1 & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
            sSql_1 = sSql_1 & " and DeducteeID='" & DeducteeId.ToString & "'  and PanUpdateFlag<>'PU' "

            sSqlTran.Add(sSql_1)
            sSql_1 = "Update DeducteeMaster Set DNameFlag = ''"
            sSql_1 = sSql_1 & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
            sSql_1 = sSql_1 & " and DeducteeID='" & DeducteeId.ToString & "' and PanUpdateFlag='PU' "

            sSqlTran.Add(sSql_1)

        Else

        End If
        ' The reader is closed before the transaction runs, so the updates do not run while this
        ' reader is still open.
        DR1.Close()

        executeTransaction(sSqlTran)

    End Sub

    ''' <summary>
    ''' Undoes the revision of every transaction under one challan. If the challan has no revised
    ''' rows flagged U, D or A, only BulkUpdFlag is cleared on its base transactions. Otherwise,
    ''' rows flagged U or D are restored from the base tables as RevertValue does, and rows flagged
    ''' 'A' (added only in the revision) are deleted together with their ChallanTranSerialRevised
    ''' link. All statements are collected and run in one executeTransaction.
    ''' </summary>
    Private Sub RevertChallanValue(ByVal Chid As String)
        Dim dt As New DataTable
        Dim sSql_9 As String = "Select Transactionid,Recordflag from DeducteeTransactionsRevised "
        sSql_9 = sSql_9 & " where Orgid = '" & My.Settings.gCurrentOrgID & "' "
        sSql_9 = sSql_9 & " and Finyear=" & gCurrentFinyear & " "
        sSql_9 = sSql_9 & " and Formcode='" & gCurrentFormCode & "' "
        sSql_9 = sSql_9 & " and Challanid='" & Chid.ToString & "' "
        sSql_9 = sSql_9 & " and DDqtr=" & gCurrentQuarter & " "
        sSql_9 = sSql_9 & " and RecordFlag in ('U','D','A') "
        ' This table decides the path. Zero rows means the challan was never revised, and only its
        ' selection flags need clearing.
        dt = getTable(sSql_9, True)

        Dim sSqlTran As New ArrayList

        Dim sSql_1 As String = ""

        If dt.Rows.Count <= 0 Then
            If gCurrentFinyear >= 2013 Then
                sSql_1 = "Update DeducteeTransactions2013 Set BulkUpdFlag = 0 "
                sSql_1 = sSql_1 & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                sSql_1 = sSql_1 & " and Challanid='" & Chid.ToString & "' "
                sSql_1 = sSql_1 & " and Finyear=" & gCurrentFinyear & " "
                sSql_1 = sSql_1 & " and DDqtr=" & gCurrentQuarter & " "
                sSql_1 = sSql_1 & " and Formcode='" & gCurrentFormCode & "' "
                sSqlTran.Add(sSql_1)
            Else
                sSql_1 = "Update DeducteeTransactions Set BulkUpdFlag = 0 "
                sSql_1 = sSql_1 & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                sSql_1 = sSql_1 & " and Challanid='" & Chid.ToString & "' "
                sSql_1 = sSql_1 & " and Finyear=" & gCurrentFinyear & " "
                sSql_1 = sSql_1 & " and DDqtr=" & gCurrentQuarter & " "
                sSql_1 = sSql_1 & " and Formcode='" & gCurrentFormCode & "' "
                sSqlTran.Add(sSql_1)
            End If
            executeTransaction(sSqlTran)
            Exit Sub
        End If

        For ii As Integer = 0 To dt.Rows.Count - 1
            ' Option Compare Text makes this comparison case-insensitive, so a flag "a" also takes
            ' the delete path.
            If Convert.ToString(dt.Rows(ii)("Recordflag").ToString()) <> "A" Then

                Dim DeducteeId As String = ""
                sSql = ""
                If gCurrentFinyear >= 2013 Then
                    sSql = "SELECT DeducteeMaster.FirstName as [Name],"
                    sSql = sSql & " DT.DateTaxDeducted AS [Date of Deduction], "
                    sSql = sSql & " DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, "
                    sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], "
                    sSql = sSql & " DT.SHECAmtUser AS SHEC, "
                    sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, "
                    sSql = sSql & " DT.TotalTaxdeposited AS TotalTaxDeposited, "
                    sSql = sSql & " DT.TOrgRate as [Rate],DT.ReasonforNonDeduction AS [Reason for Lower],"
                    sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,"
                    sSql = sSql & " DeducteeMaster.DeducteeType , DT.DateAmountPaid AS [Date of Payment],"
                    sSql = sSql & " DeducteeMaster.RecptType ,DT.SectionCode "
                    sSql = sSql & " FROM ((DeducteeTransactions2013 AS DT "
                    sSql = sSql & " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
                    sSql = sSql & " INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) "
                    sSql = sSql & " INNER JOIN HeadEntryTaxDeposit2013 ON DT.Challanid = HeadEntryTaxDeposit2013.Challanid "
                    ' Both year branches here select the challan by ChallanMonth from
                    ' GetQtrMonth(RevisedQtr). RevertValue filters the pre-2013 branch by CH_Qtr
                    ' instead.
                    sSql = sSql & " where HeadEntryTaxDeposit2013.ChallanMonth in " & GetQtrMonth(RevisedQtr) & " "
                    sSql = sSql & " and DT.Orgid = '" & My.Settings.gCurrentOrgID & "' "
                    sSql = sSql & " and HeadEntryTaxDeposit2013.Orgid = '" & My.Settings.gCurrentOrgID & "' "
                    sSql = sSql & " and DT.Finyear = " & gCurrentFinyear & "  "
                    sSql = sSql & " and DT.FormCode = '" & StrCmbFormCode & "'  "
                    sSql = sSql & " and DT.Transactionid='" & Convert.ToString(dt.Rows(ii)("Transactionid").ToString()) & "'"
                Else
                    sSql = "SELECT DeducteeMaster.FirstName as [Name],"
                    sSql = sSql & " DT.DateTaxDeducted AS [Date of Deduction], "
                    sSql = sSql & " DT.PaymentAmount AS [Amount Paid], DT.TDSAmtUser AS TDS, "
                    sSql = sSql & " DT.SurchargeAmtUser AS Surcharge, DT.ECAmtUser AS [Education Cess], "
                    sSql = sSql & " DT.SHECAmtUser AS SHEC, "
                    sSql = sSql & " DT.TotalTaxDeductedorCollected AS TotalTaxDeducted, "
                    sSql = sSql & " DT.TotalTaxdeposited AS TotalTaxDeposited, "
                    sSql = sSql & " DT.TOrgRate as [Rate],DT.ReasonforNonDeduction AS [Reason for Lower],"
                    sSql = sSql & " DT.bookentry as [Book Entry],  DT.DeducteeId, DT.Transactionid ,"
                    sSql = sSql & " DeducteeMaster.DeducteeType , DT.DateAmountPaid AS [Date of Payment],"
                    sSql = sSql & " DeducteeMaster.RecptType ,DT.SectionCode "
                    sSql = sSql & " FROM ((DeducteeTransactions AS DT "
                    sSql = sSql & " INNER JOIN ChallanTranSerial AS cts ON DT.Transactionid = cts.TransactionID ) "
                    sSql = sSql & " INNER JOIN DeducteeMaster ON DT.DeducteeId = DeducteeMaster.DeducteeID) "
                    sSql = sSql & " INNER JOIN HeadEntryTaxDeposit ON DT.Challanid = HeadEntryTaxDeposit.Challanid "
                    sSql = sSql & " where HeadEntryTaxDeposit.ChallanMonth in " & GetQtrMonth(RevisedQtr) & " "
                    sSql = sSql & " and DT.Orgid = '" & My.Settings.gCurrentOrgID & "' "
                    sSql = sSql & " and HeadEntryTaxDeposit.Orgid = '" & My.Settings.gCurrentOrgID & "' "
                    sSql = sSql & " and DT.Finyear = " & gCurrentFinyear & "  "
                    sSql = sSql & " and DT.FormCode = '" & StrCmbFormCode & "'  "
                    sSql = sSql & " and DT.Transactionid='" & Convert.ToString(dt.Rows(ii)("Transactionid").ToString()) & "'"
                End If

                ' A separate reader is opened and closed for each revised transaction. If the base
                ' row is missing, nothing is added for that transaction and the loop goes on.
                Dim DR1 As OleDbDataReader = getDataReader(sSql)
                DR1.Read()

                If DR1.HasRows Then
                    DeducteeId = DR1("DeducteeId").ToString()

                    sSql_1 = "Update DeducteeTransactionsRevised Set "
                    sSql_1 = sSql_1 & " PaymentAmount=" & CDbl(IIf(DR1("Amount Paid").ToString = "", 0, DR1("Amount Paid").ToString)) & " , "
                    sSql_1 = sSql_1 & " DateTaxDeducted='" & ConvertDateForSQL(IIf(Convert.ToString(FormatDate_ddmmyyyy(CDate(DR1("Date of Deduction")))) = "", (Now.Date).ToShortDateString().ToString, Convert.ToString(FormatDate_ddmmyyyy(CDate(DR1("Date of Deduction")))))) & "' , "
                    sSql_1 = sSql_1 & " DateAmountPaid='" & ConvertDateForSQL(IIf(Convert.ToString(FormatDate_ddmmyyyy(CDate(DR1("Date of Payment")))) = "", (Now.Date).ToShortDateString().ToString, Convert.ToString(FormatDate_ddmmyyyy(CDate(DR1("Date of Payment")))))) & "' , "
                    sSql_1 = sSql_1 & " TDSAmtUser=" & CDbl(IIf((DR1("TDS").ToString()) = "", 0, DR1("TDS").ToString())) & " , "
                    sSql_1 = sSql_1 & " SurchargeAmtUser=" & CDbl(IIf((DR1("Surcharge").ToString()) = "", 0, DR1("Surcharge").ToString())) & " , "
                    sSql_1 = sSql_1 & " ECAmtUser= " & CDbl(DR1("Education Cess")) & " , "
                    sSql_1 = sSql_1 & " SHECAmtUser= " & CDbl(DR1("SHEC")) & " , "
                    sSql_1 = sSql_1 & " TotalAmtUser= " & CDbl(IIf((DR1("TotalTaxDeducted").ToString()) = "", 0, DR1("TotalTaxDeducted").ToString())) & " , "
                    sSql_1 = sSql_1 & " TotalTaxDeductedorCollected=" & CDbl(IIf((DR1("TotalTaxDeducted").ToString()) = "", 0, DR1("TotalTaxDeducted").ToString())) & " , "
                    sSql_1 = sSql_1 & " TotalTaxDeposited=" & CDbl(IIf((DR1("TotalTaxDeposited").ToString()) = "", 0, DR1("TotalTaxDeposited").ToString())) & " , "
                    sSql_1 = sSql_1 & " ReasonforNondeduction='" & Trim(DR1("Reason for Lower").ToString()).Replace("'", "''") & "' , "
                    ' CBool gives a Boolean that the concatenation turns into "True" or "False",
                    ' so the stored text matches what RevertValue writes.
                    sSql_1 = sSql_1 & " BookEntry='" & CBool(IIf(DR1("Book Entry").ToString().ToUpper() = "TRUE", True, False)) & "' , "
                    sSql_1 = sSql_1 & " RecordFlag ='O' , "
                    sSql_1 = sSql_1 & " TOrgRate =" & DR1("Rate") & " , "
                    sSql_1 = sSql_1 & " DDTypeT =" & DR1("DeducteeType") & " , "
                    sSql_1 = sSql_1 & " DDNameT ='" & DR1("Name").ToString.Replace("'", "''") & "' , "

                    sSql_1 = sSql_1 & " SectionCode ='" & IIf(IsDBNull(DR1("SectionCode")), "", DR1("SectionCode").ToString.Replace("'", "''")) & "' , "
                    sSql_1 = sSql_1 & " DTAmtFlag = '' "
                    sSql_1 = sSql_1 & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                    sSql_1 = sSql_1 & " and Transactionid='" & Convert.ToString(dt.Rows(ii)("Transactionid").ToString()) & "' "
                    sSql_1 = sSql_1 & " and Finyear=" & gCurrentFinyear & " "
                    sSqlTran.Add(sSql_1)


                    If gCurrentFinyear >= 2013 Then
                        sSql_1 = "Update DeducteeTransactions2013 Set RecordFlag = 'O',DTAmtFlag ='' , "
                        sSql_1 = sSql_1 & " DDTypeT =" & DR1("DeducteeType") & ", "
                        sSql_1 = sSql_1 & " DDNameT ='" & DR1("Name").ToString.Replace("'", "''") & "' ,"
                        sSql_1 = sSql_1 & " BulkUpdFlag = 0 "
                        sSql_1 = sSql_1 & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                        sSql_1 = sSql_1 & " and Transactionid='" & Convert.ToString(dt.Rows(ii)("Transactionid").ToString()) & "' "
                        sSql_1 = sSql_1 & " and Finyear=" & gCurrentFinyear & " "
                        sSqlTran.Add(sSql_1)
                    Else
                        sSql_1 = "Update DeducteeTransactions Set RecordFlag = 'O',DTAmtFlag ='' , "
                        sSql_1 = sSql_1 & " DDTypeT =" & DR1("DeducteeType") & ", "
                        sSql_1 = sSql_1 & " DDNameT ='" & DR1("Name").ToString.Replace("'", "''") & "' ,"
                        sSql_1 = sSql_1 & " BulkUpdFlag = 0 "
                        sSql_1 = sSql_1 & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                        sSql_1 = sSql_1 & " and Transactionid='" & Convert.ToString(dt.Rows(ii)("Transactionid").ToString()) & "' "
                        sSql_1 = sSql_1 & " and Finyear=" & gCurrentFinyear & " "
                        sSqlTran.Add(sSql_1)
                    End If

                    sSql_1 = "Update DeducteeMasterRevised Set RecordFlag = 'O' ,DNameFlag = ''"
                    sSql_1 = sSql_1 & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                    sSql_1 = sSql_1 & " and DeducteeID='" & DeducteeId.ToString & "' and PanUpdateFlag<>'PU' And Quarter=" & gCurrentQuarter & " "
                    sSqlTran.Add(sSql_1)

                    sSql_1 = "Update DeducteeMasterRevised Set DNameFlag = ''"
                    sSql_1 = sSql_1 & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                    sSql_1 = sSql_1 & " and DeducteeID='" & DeducteeId.ToString & "' and PanUpdateFlag='PU' And Quarter=" & gCurrentQuarter & "  "
                    sSqlTran.Add(sSql_1)

                    sSql_1 = "Update DeducteeMaster Set RecordFlag = 'O', DNameFlag = ''"
                    sSql_1 = sSql_1 & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                    sSql_1 = sSql_1 & " and DeducteeID='" & DeducteeId.ToString & "'  and PanUpdateFlag<>'PU' "
                    sSqlTran.Add(sSql_1)

                    sSql_1 = "Update DeducteeMaster Set DNameFlag = ''"
                    sSql_1 = sSql_1 & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                    sSql_1 = sSql_1 & " and DeducteeID='" & DeducteeId.ToString & "' and PanUpdateFlag='PU' "
                    sSqlTran.Add(sSql_1)
                Else
                End If
                DR1.Close()
            Else
                ' An added transaction has no base row to restore from, so its revised row and its
                ' challan-serial link are removed. The "RecordFlag='A'" condition keeps the delete
                ' from touching a U or D row with the same id.
                sSql_1 = "Delete from DeducteeTransactionsRevised where Orgid='" & My.Settings.gCurrentOrgID & "' "
                sSql_1 = sSql_1 & " and Transactionid='" & Convert.ToString(dt.Rows(ii)("Transactionid").ToString()) & "' "
                sSql_1 = sSql_1 & " and Finyear=" & gCurrentFinyear & " and RecordFlag='A' "
                sSqlTran.Add(sSql_1)

                sSql_1 = "Delete from ChallanTranSerialRevised where Challanid='" & Chid.ToString & "' "
                sSql_1 = sSql_1 & " and Transactionid='" & Convert.ToString(dt.Rows(ii)("Transactionid").ToString()) & "' "
                sSqlTran.Add(sSql_1)
            End If
        Next
        executeTransaction(sSqlTran)

    End Sub

    ''' <summary>
    ''' Only the tick-box column of the challan grid can be edited. Before that box is edited, the
    ''' current row's challan is checked for revised transactions flagged 'A'. If any exist, the
    ''' edit is cancelled with a message. The check applies to every edit of the box, so such a
    ''' challan cannot be toggled here until those transactions are deleted.
    ''' </summary>
    Private Sub DgvChSelect_CellBeginEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellCancelEventArgs) Handles DgvChSelect.CellBeginEdit
        If (e.ColumnIndex <> 0) Then
            e.Cancel = True
        Else

            If DgvChSelect.RowCount > 0 Then
                ' A row index of -1 is the header row, which has no challan to check.
                If e.RowIndex = -1 Then
                    Exit Sub
                End If
                Dim iValue As Integer

                ' The row is taken from the grid's CurrentCell, not from e.RowIndex.
                iValue = CInt(Val(GetScalarValue("Select Count(*) from DeducteeTransactionsRevised where orgid='" & My.Settings.gCurrentOrgID & "' and Finyear=" & gCurrentFinyear & " and FormCode='" & gCurrentFormCode & "' and DDQtr=" & gCurrentQuarter & " And RecordFlag in ('A') and Challanid='" & DgvChSelect.Rows(CType(DgvChSelect.CurrentCell, Telerik.WinControls.UI.GridCellElement).RowIndex).Cells("ChallanID").Value.ToString & "' ")))

                If iValue > 0 Then
                    ShowMessage("Pls Delete any new added transaction before unselect this challan", MessageBoxButtons.OK, sProdName, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    e.Cancel = True
                    Exit Sub
                Else

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Runs after a challan tick box is edited. IschkCh starts False and becomes True only for a
    ''' ticked box in column 0, so any other outcome takes the revert path. Unticking a challan that
    ''' has revised U, D or A rows asks for confirmation. No re-ticks the box and stops. Yes, or a
    ''' challan with no such rows, runs RevertChallanValue and then sets that challan's
    ''' CHBulkUpdFlag to 0.
    ''' </summary>
    Private Sub DgvChSelect_CellEndEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvChSelect.CellEndEdit
        Dim IschkCh As Boolean = False

        If e.ColumnIndex = 0 Then
            If DgvChSelect.Rows(e.RowIndex).Cells(0).Value = True Then

                IschkCh = True
            Else
                IschkCh = False
            End If
        End If


        Dim Chid As String = String.Empty

        If IschkCh = False Then
            ' The id is read from ChildRows, the grid's row collection as currently shown, at the
            ' edited index.
            Chid = DgvChSelect.ChildRows(e.RowIndex).Cells("ChallanID").Value.ToString

            Dim iValue As Integer

            iValue = CInt(Val(GetScalarValue("Select Count(*) from DeducteeTransactionsRevised where orgid='" & My.Settings.gCurrentOrgID & "' and Finyear=" & gCurrentFinyear & " and FormCode='" & gCurrentFormCode & "' and DDQtr=" & gCurrentQuarter & " And RecordFlag in ('U','D','A') and Challanid='" & Chid & "' ")))


            If iValue > 0 Then

                ' The answer is compared only with No, so closing the dialog any other way counts
                ' as Yes and reverts the challan.
                If ShowMessage("If you Uncheck the option  then this Challan should not come in Revised genration", MessageBoxButtons.YesNo, sProdName) = DialogResult.No Then
                    If DgvChSelect.Rows(e.RowIndex).Cells(0).Value = False Then
                        DgvChSelect.Rows(e.RowIndex).Cells(0).Value = True
                        IschkCh = True
                    End If
                    Exit Sub
                Else
                    RevertChallanValue(Chid)

                End If

            Else

                ' Even with no revised rows, RevertChallanValue still clears BulkUpdFlag on the
                ' challan's transactions.
                RevertChallanValue(Chid)

            End If

            Dim Sql As String = String.Empty

            ' This clears the challan's own flag immediately. BtnChallan_Click would otherwise
            ' only rewrite it on the next page change or close.
            If gCurrentFinyear >= 2013 Then
                Sql = "Update HeadEntryTaxDeposit2013 Set "
                Sql = Sql & " CHBulkUpdFlag=0  "
                Sql = Sql & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                Sql = Sql & " and Finyear = " & gCurrentFinyear & " "
                Sql = Sql & " and formcode = '" & StrCmbFormCode & "'  "
                Sql = Sql & " and Challanid = '" & Chid.ToString & "'  "
                Sql = Sql & " and Ch_Qtr=" & gCurrentQuarter & " "
                Sql = Sql & " and RecordFlag <> 'A' "
                executequery(Sql, True)
            Else
                Sql = "Update HeadEntryTaxDeposit Set "
                Sql = Sql & " CHBulkUpdFlag=0  "
                Sql = Sql & " where Orgid='" & My.Settings.gCurrentOrgID & "' "
                Sql = Sql & " and Finyear = " & gCurrentFinyear & " "
                Sql = Sql & " and formcode = '" & StrCmbFormCode & "'  "
                Sql = Sql & " and Challanid = '" & Chid.ToString & "'  "
                Sql = Sql & " and Ch_Qtr=" & gCurrentQuarter & " "
                Sql = Sql & " and RecordFlag <> 'A' "
                executequery(Sql, True)
            End If

        End If


    End Sub

    ''' <summary>
    ''' Only the tick-box column of the transaction grid can be edited. All data columns stay
    ''' read-only.
    ''' </summary>
    Private Sub DgvBulk_CellBeginEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellCancelEventArgs) Handles DgvBulk.CellBeginEdit
        If (e.ColumnIndex <> 0) Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Ticking a transaction does nothing here, because btnOk_Click saves ticks later. Unticking
    ''' one that has a revised row flagged U or D asks for confirmation, with No as the default
    ''' button. No re-ticks the box. Yes, or a transaction with no such row, calls RevertValue.
    ''' </summary>
    Private Sub DgvBulk_CellEndEdit(sender As Object, e As Telerik.WinControls.UI.GridViewCellEventArgs) Handles DgvBulk.CellEndEdit
        If DgvBulk.RowCount > 0 Then
            If e.RowIndex = -1 Then Exit Sub
            Dim IschkCh As Boolean = False

            If e.ColumnIndex = 0 Then
                If DgvBulk.Rows(e.RowIndex).Cells(0).Value = True Then
                    IschkCh = True
                Else
                    IschkCh = False
                End If
            End If

            Dim trid As String = String.Empty

            If IschkCh = False Then
                trid = DgvBulk.Rows(e.RowIndex).Cells("Transactionid").Value.ToString

                Dim iValue As Integer

                ' Only U and D count here, unlike the challan checks, which also count 'A'.
                iValue = CInt(Val(GetScalarValue("Select Count(*) from DeducteeTransactionsRevised where orgid='" & My.Settings.gCurrentOrgID & "' and Finyear=" & gCurrentFinyear & " and FormCode='" & gCurrentFormCode & "' and DDQtr=" & gCurrentQuarter & " And RecordFlag in ('U','D') and Transactionid='" & trid & "' ")))

                If iValue > 0 Then
                    If ShowMessage("If you Uncheck the option  then this transaction should not come in Revised genration", MessageBoxButtons.YesNo, sProdName, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                        If DgvBulk.Rows(e.RowIndex).Cells(0).Value = False Then
                            DgvBulk.Rows(e.RowIndex).Cells(0).Value = True
                        End If
                        Exit Sub
                    Else
                        RevertValue(trid)
                    End If
                Else
                    RevertValue(trid)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves data between the two pages as the user switches tabs. e.Page is the page being
    ''' selected. Entering the challan page saves the challan selection through BtnChallan_Click.
    ''' Entering the transaction page rebuilds the challan id list and loads its transactions
    ''' without writing any flags.
    ''' </summary>
    Private Sub TbConMain_SelectedPageChanging(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.RadPageViewCancelEventArgs) Handles TbConMain.SelectedPageChanging
        If SFirstLoad = True Then
            Exit Sub
        End If
        Label5.Text = ""
        Select Case e.Page.Name
            Case "TbpChallan"
                Label5.Text = "Please select the challan for which you want to change deductee"
                BtnChallan_Click(sender, e)
                Exit Sub

            Case "TbpTransaction"
                ' EndEdit commits a tick-box edit that is still open, so the loop below sees the
                ' box's final value.
                DgvChSelect.EndEdit()
                Label5.Text = "Please select the Transaction for which you want to change Update/Delete "

                ' The list is rebuilt here rather than by BtnChallan_Click, so opening the
                ' transaction page shows the ticked challans' transactions without changing
                ' CHBulkUpdFlag in the database.
                sSqlChallan = ""
                If DgvChSelect.RowCount > 0 Then
                    For iii As Integer = 0 To DgvChSelect.RowCount - 1
                        If DgvChSelect.Rows(iii).Cells(0).Value = True Then
                            If sSqlChallan.Length <= 0 Then
                                sSqlChallan = DgvChSelect.Rows(iii).Cells("Challanid").Value.ToString
                            Else
                                sSqlChallan = sSqlChallan & " ','" & DgvChSelect.Rows(iii).Cells("Challanid").Value.ToString
                            End If
                        End If
                    Next
                End If

                ' The list is passed already joined, and sShowDD only wraps it in in ( '...' ).
                sShowDD(sSqlChallan.Replace("''", "'"))

                DgvBulk.BestFitColumns(Telerik.WinControls.UI.BestFitColumnMode.AllCells)
        End Select

    End Sub

    ''' <summary>
    ''' Cancels the context menu when it opens from a row header cell. Menus on data cells are left
    ''' alone.
    ''' </summary>
    Private Sub DgvBulk_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DgvBulk.ContextMenuOpening
        Dim contextMenuProvider = TryCast(e.ContextMenuProvider, Telerik.WinControls.UI.GridRowHeaderCellElement)
        If contextMenuProvider IsNot Nothing Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Same rule as for DgvBulk: no context menu from a row header of the challan grid.
    ''' </summary>
    Private Sub DgvChSelect_ContextMenuOpening(sender As Object, e As Telerik.WinControls.UI.ContextMenuOpeningEventArgs) Handles DgvChSelect.ContextMenuOpening
        Dim contextMenuProvider = TryCast(e.ContextMenuProvider, Telerik.WinControls.UI.GridRowHeaderCellElement)
        If contextMenuProvider IsNot Nothing Then
            e.Cancel = True
        End If
    End Sub

End Class
