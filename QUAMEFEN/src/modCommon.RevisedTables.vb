' Builds and extends the "Revised" copies of the deductee, challan, salary and organisation
' tables, and rebuilds a per-deductee quarterly summary view over the base and 2013 transaction
' tables. Option Compare Text makes the = and <> string comparisons in this module
' case-insensitive. CreateRevisedReturnTable creates empty Revised tables from their base tables.
' add_datafieldsRevised and SetDefaultValuesRevised then pass parallel name/type arrays to
' AlterTable and AlterTableCol to extend those same tables, so they only take effect once the
' tables exist. Createqueryruntime reads only the base and 2013 tables; it drops and recreates the
' SUMMARRYtAXdEDUCTION view. Most failures are logged through Clslogger and not rethrown, but
' statements outside a Try block can still throw to the caller.
Option Compare Text
Imports DataAccessLayer.ClsDLDataManager
Imports GenricClass.clsOperations
Imports Telerik.WinControls
Imports System.Runtime.InteropServices
Imports System.Management
Imports Telerik.WinControls.UI
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient
Imports Telerik.WinControls.UI.Localization
Imports System.Windows.Forms
Imports QUAMEFEN.clsMultiPleHTTPPost
Partial Module modCommon

    ''' <summary>
    ''' Adds extra columns to each Revised table by calling AlterTable with a table name, a
    ''' column-name array, a matching column-type array, a key column and the verb "Add". Each name
    ''' array pairs with its type array by index; for example, DedeteeMasterCols(5) "RecptType"
    ''' pairs with DedeteeMastercolsType(5) "Varchar(50)". The calls are grouped into several Try
    ''' blocks, so a failure in one group does not stop the later groups. The AlterTable calls for
    ''' DeducteeMasterRevised and organizationmasterRevised at the top, and the IsTDSliable27EQ step
    ''' near the end, sit outside any Try, so their exceptions reach the caller.
    ''' </summary>
    Public Sub add_datafieldsRevised()

        ' Six names paired with six types. If an entry is added to one array, the other needs an
        ' entry at the same index.
        Dim DedeteeMasterCols() As String = {"DedAddress", "DedContact", "DedTIN", "PermanentEstablishment", "IsDeducteeResident", "RecptType"}
        Dim DedeteeMastercolsType() As String = {"varchar(150)", "varchar(15)", "varchar(25)", "varchar(2)", "varchar(2)", "Varchar(50)"}
        AlterTable("DeducteeMasterRevised", DedeteeMasterCols, DedeteeMastercolsType, "DeducteeID", "Add")
        ' Runs on every call, whatever the AlterTable call above did, so a RecptType column that
        ' already exists is also set to Varchar(50) here.
        executequery("ALTER TABLE DeducteeMasterRevised ALTER COLUMN RecptType Varchar(50)", True)

        Dim OrgMasterCols() As String = {"CitAddrress", "CitCity", "CitPinCode", "GstinNo"}
        Dim OrgMastercolsTypeR() As String = {"varchar(100)", "varchar(25)", "varchar(6)", "VARCHAR(15)"}

        AlterTable("organizationmasterRevised", OrgMasterCols, OrgMastercolsTypeR, "orgid", "Add")

        ' Arrays for OrgAuthorisedPersonsRevised. They are applied inside the Try block below, not
        ' here, so any error from them is logged rather than thrown.
        Dim OrgAuthorisedCols() As String = {"prmobileno", "extrafield", "RecordFlag", "Quarter", "Finyear", "PRAltStdCode", "PRAltPhone", "PRAltEmail"}
        Dim OrgAuthorisedcolsType() As String = {"varchar(10)", "Varchar(100)", "Varchar(1) DEFAULT O", "float", "float", "Varchar(6) DEFAULT 0", "Varchar(12) DEFAULT 0", "Varchar(150)"}

        Dim AddChallanCols() As String = {"Recpt24G", "DDoSeq", "ExtraCol"}
        Dim AddChallanColsType() As String = {"varchar(10)", "varchar(10)", "varchar(15)"}

        ' Thirteen challan-table columns. MinorHead is the only one here with a default other than
        ' 0 or "O"; it defaults to 200.
        Dim HCols() As String = {"Fvu_lineno", "FVu_ch_sequenceno", "Fvu_return_version", "ch_qtr", "challan_status_indic", "RecordFlag", "CHAmtFlag", "Interest1", "Others1", "TDSFileBookEntry", "MinorHead", "ChSrno", "FeeDep"}
        Dim HColsType() As String = {"float DEFAULT 0", "float DEFAULT 0", "float DEFAULT 0", "float DEFAULT 0", "float DEFAULT 0", "VARCHAR(1) DEFAULT O ", "VARCHAR(2)", "float DEFAULT 0", "float DEFAULT 0", "VARCHAR(1)", "float DEFAULT 200", "float DEFAULT 0", "float DEFAULT 0 "}

        ' Twenty-four names against twenty-four types. Surcheck2 and Surcheck3 use the type name
        ' YesNo as written, with DEFAULT NO.
        Dim DedTranCols() As String = {"DD_Fvu_lineno", "DD_FVU_ch_sequenceno", "DD_FVU_dd_sequenceno", "DD_fvu_returnver", "DDqtr", "DD_status_indicator", "RecordFlag", "DTAmtFlag", "PanUpdateFlag", "TorgRate", "DDTypeT", "DDNameT", "PanCountUpdate", "PanNoRv", "Surcheck2", "Surcheck3", "CertificateNo", "TDSDTAARate", "Natureofremittance", "UNIACKNO", "CountryMade", "FVUMode", "AmtPaidExeedOneCrore", "AmtPaidExeedTwentyLakh"}
        Dim DedTranColsType() As String = {"float", "float", "float", "float", "float", "float", "VARCHAR(1) DEFAULT O", "VARCHAR(2)", "VARCHAR(2)", "float DEFAULT 0 ", "float DEFAULT 0 ", "varchar(80)", "float DEFAULT 0 ", "varchar(10)", "YesNo DEFAULT NO", "YesNo DEFAULT NO", "VARCHAR(20)", "VARCHAR(1)", "VARCHAR(3)", "VARCHAR(15)", "VARCHAR(3)", "varchar(2) DEFAULT O", "float DEFAULT 0", "float DEFAULT 0"}


        Dim SP1cols() As String = {"sd_Fvu_lineno", "sd_fvu_sdno", "sd_status", "sd_record_status", "Allowance", "CapVI", "OTH", "RecordFlag", "PanUpdateFlag", "PanCountUpdate", "PanNoRv", "Rebate87A", "fld6II", "PrvEmpAmt", "TotTaxDed", "PrvTaxDed", "PanFur", "FVUMode", "fld337A", "HPIncome", "OtherSource1922B"}
        Dim Sp1coltype() As String = {"float", "float", "float", "Varchar(6)", "float", "float", "float", "Varchar(1) DEFAULT O", "VARCHAR(2)", "float DEFAULT 0 ", "Varchar(10)", "float DEFAULT 0 ", "float DEFAULT 0 ", "float DEFAULT 0 ", "float DEFAULT 0 ", "float DEFAULT 0 ", "Varchar(1) DEFAULT N", "varchar(2) DEFAULT O", "float DEFAULT 0", "float DEFAULT 0", "float DEFAULT 0"}

        Dim SD6cols() As String = {"RecordFlag", "ExemptSection"}
        Dim SD6ColsType() As String = {"varchar(1) DEFAULT O ", "Varchar(200)"}

        Dim ORgaMasterCols() As String = {"RoundOffSal", "RoundOffAnx", "RecordFlag", "Quarter", "AINCode"}
        Dim ORgaMasterColsType() As String = {"bit", "bit", "Varchar(1) DEFAULT O", "float", "Varchar(15)"}

        Dim DedMasterCols() As String = {"RecordFlag", "PanUpdateFlag", "DNameFlag", "PanvalidFlag", "PanCountUpdate", "Quarter", "RecptType"}
        Dim DedMasterColsType() As String = {"VARCHAR(1) DEFAULT O", "VARCHAR(2)", "VARCHAR(2)", "Bit DEFAULT 0", "float DEFAULT 0", "float", "Varchar(50)"}

        Dim ORGCols() As String = {"RecordFlag", "Quarter", "Finyear", "TANReg", "Altstdcode", "AltPhno", "AltEmailId"}
        Dim ORGColsType() As String = {"Varchar(1) DEFAULT O", "float", "float", "Varchar(15)", "Varchar(6) DEFAULT 0 ", "Varchar(10) DEFAULT 0", "Varchar(150)"}

        Dim EAcols() As String = {"RecordFlag"}
        Dim EAColsType() As String = {"Varchar(1) DEFAULT O"}

        ' These calls run in order inside one Try, so an exception in any one of them skips every
        ' later call in this block. For example, a failure on DeducteeTransactionsRevised means
        ' the salary, allowance, organisation, deductee, OrgTDS and ChapVIA columns are not
        ' attempted on this run.
        Try
            ' HeadentryTaxdepositRevised is altered twice in this block: first with Challanid as
            ' the key argument, then with orgid for the HCols set.
            AlterTable("HeadentryTaxdepositRevised", AddChallanCols, AddChallanColsType, "Challanid", "Add")


            AlterTable("OrgAuthorisedPersonsRevised", OrgAuthorisedCols, OrgAuthorisedcolsType, "orgid", "Add")

            AlterTable("HeadentryTaxdepositRevised", HCols, HColsType, "orgid", "Add")

            AlterTable("DeducteeTransactionsRevised", DedTranCols, DedTranColsType, "Transactionid", "Add")

            AlterTable("EmployeesalaryDetailsRevised", SP1cols, Sp1coltype, "orgid", "Add")


            AlterTable("EmployeeAllowancesRevised", SD6cols, SD6ColsType, "orgid", "Add")

            AlterTable("organizationmasterRevised", ORgaMasterCols, ORgaMasterColsType, "orgid", "Add")

            AlterTable("DeducteeMasterRevised", DedMasterCols, DedMasterColsType, "orgid", "Add")


            AlterTable("OrgTDSDetailRevised", ORGCols, ORGColsType, "orgid", "Add")
            AlterTable("EmployeeChapVIADetailsRevised", EAcols, EAColsType, "orgid", "Add")

        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
            Clslogger.LogInfo(ex.StackTrace)
        End Try

        ' A separate Try, so these deductee-detail columns are still attempted after a failure in
        ' the block above.
        Try
            Dim dedcols() As String = {"EmailId", "DedAddress", "DedContact", "DedTIN", "PermanentEstablishment", "IsDeducteeResident"}
            Dim dedcolsType() As String = {"varchar(100)", "varchar(150)", "varchar(15)", "varchar(25)", "varchar(2)", "varchar(2)"}
            AlterTable("DeducteeTransactionsRevised", dedcols, dedcolsType, "DeducteeID", "Add")
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
            Clslogger.LogInfo(ex.StackTrace)
        End Try

        ' Adds [Section] only when the column list has no entry named Section. The comparison
        ' ignores case. If no column rows come back, nothing is added. Errors in this block are
        ' logged and not rethrown.
        Try
            Dim dt As DataTable
            Dim FlgAddsectioncol As Boolean = False
            ' The column list is expected to have a Column_Name field; the loop below reads that
            ' field from each row.
            dt = GetDatabaseTableColumn("EmployeeAllowancesRevised")
            If dt.Rows.Count > 0 Then
                For i As Integer = 0 To dt.Rows.Count - 1
                    If dt.Rows(i).Item("Column_Name").ToString.ToUpper = "Section".ToUpper Then
                        FlgAddsectioncol = True
                        Exit For
                    End If
                Next
                ' The flag stays False when no row matches, so the column is added at most once
                ' per run.
                If FlgAddsectioncol = False Then
                    Dim EAARescol() As String = {"[Section]"}
                    Dim EAARescoltype() As String = {"varchar(150)"}

                    AlterTable("EmployeeAllowancesRevised", EAARescol, EAARescoltype, "orgid", "Add")

                End If
            End If
        Catch ex As Exception
            Clslogger.LogInfo(ex)
            Clslogger.LogInfo(ex.StackTrace)
        End Try

        Dim istdscols() As String = {"IsTDSliable27EQ"}
        Dim istdscoltype() As String = {"bit"}
        ' AlterTable's Boolean result decides whether the backfill below runs. This call has no
        ' Try around it, so its exception propagates to the caller.
        Dim IsColAdd As Boolean = AlterTable("DeducteeTransactionsRevised", istdscols, istdscoltype, "Transactionid", "Add")
        If IsColAdd = True Then
            ' Backfills the new flag. For example, a row with ReasonforNonDeduction 'G' gets
            ' IsTDSliable27EQ=1, and a row with 'A' is left unchanged by this statement.
            executequery("UPDATE DeducteeTransactionsRevised Set IsTDSliable27EQ=1 WHERE (ReasonforNonDeduction='F' OR ReasonforNonDeduction='G')", True)
        End If

        Try
            ' The three flags are declared Bit NULL, so rows that already exist can hold NULL in
            ' them rather than needing a value.
            Dim TaxDedCols() As String = {"TaxCollectible206C", "TaxDeductible206C", "NonFiler206AB_CCA"}
            Dim TaxDedColsType() As String = {"Bit NULL", "Bit NULL", "Bit NULL"}
            AlterTable("DeducteeTransactionsRevised", TaxDedCols, TaxDedColsType, "DeducteeID", "Add")
        Catch ex As Exception
            Clslogger.LogInfo("Error in Add_datafieldsRevised function in form load TabParent form")
            Clslogger.LogInfo(ex)
            Clslogger.LogInfo(ex.StackTrace)
        End Try

    End Sub
    ''' <summary>
    ''' Makes a second pass over the Revised tables through AlterTableCol, using the same table,
    ''' array, key and "Add" arguments as add_datafieldsRevised, but with a shorter set of columns
    ''' that mostly carry defaults. All of the calls share one Try, so the first exception skips the
    ''' rest, and it is logged rather than rethrown.
    ''' </summary>
    Public Sub SetDefaultValuesRevised()
        Dim OrgAuthorisedCols() As String = {"RecordFlag"}
        Dim OrgAuthorisedColsType() As String = {"Varchar(1) DEFAULT O"}

        ' PRAltPhone and PRAltStdCode each get their own single-column arrays and their own
        ' AlterTableCol call, separate from RecordFlag.
        Dim OrgAuthorisedCols1() As String = {"PRAltPhone"}
        Dim OrgAuthorisedColsType1() As String = {"Varchar(12) DEFAULT 0"}

        Dim OrgAuthorisedCols2() As String = {"PRAltStdCode"}
        Dim OrgAuthorisedColsType2() As String = {"Varchar(6) DEFAULT 0"}

        ' Nine names and nine types. Interest1 and Others1 are given as Double DEFAULT 0 here,
        ' while add_datafieldsRevised gives them as float DEFAULT 0.
        Dim HCols() As String = {"Fvu_lineno", "FVu_ch_sequenceno", "Fvu_return_version", "ch_qtr", "challan_status_indic", "RecordFlag", "Interest1", "Others1", "TDSFileBookEntry"}
        Dim HColsType() As String = {"float DEFAULT 0", "float DEFAULT 0", "float DEFAULT 0", "float DEFAULT 0", "float DEFAULT 0", "VARCHAR(1) DEFAULT O ", "Double DEFAULT 0", "Double DEFAULT 0", "VARCHAR(1) DEFAULT N "}

        Dim DedTranCols() As String = {"DD_Fvu_lineno", "DD_FVU_ch_sequenceno", "DD_FVU_dd_sequenceno", "DD_fvu_returnver", "DDqtr", "DD_status_indicator", "RecordFlag", "TorgRate", "DDTypeT", "PanCountUpdate", "FVUMode"}
        Dim DedTranColsType() As String = {"float DEFAULT 0", "float DEFAULT 0", "float DEFAULT 0", "float DEFAULT 0", "float DEFAULT 0", "float DEFAULT 0", "VARCHAR(1) DEFAULT O", "float DEFAULT 0 ", "float DEFAULT 0 ", "float DEFAULT 0 ", "varchar(2) DEFAULT O"}


        Dim SP1cols() As String = {"sd_Fvu_lineno", "sd_fvu_sdno", "sd_status", "Allowance", "CapVI", "OTH", "RecordFlag", "PanCountUpdate", "Rebate87A", "FVUMode"}
        Dim Sp1coltype() As String = {"float DEFAULT 0", "float DEFAULT 0", "float DEFAULT 0", "float DEFAULT 0", "float DEFAULT 0", "float DEFAULT 0", "Varchar(1) DEFAULT O", "float DEFAULT 0 ", "float DEFAULT 0 ", "varchar(2) DEFAULT O"}


        Dim SD6cols() As String = {"RecordFlag"}
        Dim SD6ColsType() As String = {"varchar(1) DEFAULT O "}


        ' The CitAddrress, CitCity and CitPinCode columns are also passed to
        ' organizationmasterRevised in add_datafieldsRevised, through AlterTable there and
        ' AlterTableCol here.
        Dim ORgaMasterCols() As String = {"CitAddrress", "CitCity", "CitPinCode", "RoundOffSal", "RoundOffAnx", "RecordFlag"}
        Dim ORgaMasterColsType() As String = {"varchar(100)", "varchar(25)", "varchar(6)", "bit", "bit", "Varchar(1) DEFAULT O"}

        Dim DedMasterCols() As String = {"RecordFlag", "PanUpdateFlag", "DNameFlag", "PanvalidFlag", "PanCountUpdate", "RecptType"}
        Dim DedMasterColsType() As String = {"VARCHAR(1) DEFAULT O", "VARCHAR(2)", "VARCHAR(2)", "Bit DEFAULT 0", "float DEFAULT 0", "Varchar(50) DEFAULT 0"}

        Dim ORGCols() As String = {"RecordFlag"}
        Dim ORGColsType() As String = {"Varchar(1) DEFAULT O"}

        Dim EACols() As String = {"RecordFlag"}
        Dim EAColsType() As String = {"Varchar(1) DEFAULT O"}
        Try

            ' Three separate calls on the same table. The order of the calls only affects which of
            ' them are skipped if one fails.
            AlterTableCol("OrgAuthorisedPersonsRevised", OrgAuthorisedCols, OrgAuthorisedColsType, "orgid", "Add")
            AlterTableCol("OrgAuthorisedPersonsRevised", OrgAuthorisedCols1, OrgAuthorisedColsType1, "orgid", "Add")
            AlterTableCol("OrgAuthorisedPersonsRevised", OrgAuthorisedCols2, OrgAuthorisedColsType2, "orgid", "Add")

            AlterTableCol("HeadentryTaxdepositRevised", HCols, HColsType, "orgid", "Add")

            AlterTableCol("DeducteeTransactionsRevised", DedTranCols, DedTranColsType, "Transactionid", "Add")

            AlterTableCol("EmployeesalaryDetailsRevised", SP1cols, Sp1coltype, "orgid", "Add")

            AlterTableCol("EmployeeAllowancesRevised", SD6cols, SD6ColsType, "orgid", "Add")

            AlterTableCol("organizationmasterRevised", ORgaMasterCols, ORgaMasterColsType, "orgid", "Add")

            AlterTableCol("DeducteeMasterRevised", DedMasterCols, DedMasterColsType, "orgid", "Add")

            AlterTableCol("OrgTDSDetailRevised", ORGCols, ORGColsType, "orgid", "Add")

            AlterTableCol("EmployeeChapVIADetailsRevised", EACols, EAColsType, "orgid", "Add")
        Catch ex As Exception
            getErrorMsg()
            Clslogger.LogInfo(ex)
            Clslogger.LogInfo(ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the CREATE VIEW text for SUMMARRYtAXdEDUCTION and then replaces any view of that name
    ''' with it. The view totals deducted, deposited and paid amounts per orgid, DeducteeId and
    ''' FinYear, split into four quarter columns plus a total for each measure.
    ''' </summary>
    Public Sub Createqueryruntime()
        Try

            Dim str As String = ""
            str = "create view SUMMARRYtAXdEDUCTION "
            str += " as "

            ' The outer query sums the one-quarter rows from the derived table A. Because each
            ' inner branch fills only its own quarter's columns and puts 0 in the others, summing
            ' them lines them up side by side.
            str += " SELECT A.orgid, A.DeducteeId, A.FinYear, "

            str += " SUM(Q1Deducter) AS Q1TaxDeductAmount, SUM(Q2Deducter) AS Q2TaxDeductAmount, SUM(Q3Deducter) AS Q3TaxDeductAmount, SUM(Q4Deducter) AS Q4TaxDeductAmount, "
            str += " SUM(Q1Deducter) + SUM(Q2Deducter) + SUM(Q3Deducter) +SUM(Q4Deducter) AS TotalTaxDeductAmount, "

            str += " SUM(Q1Deposited) AS Q1TaxDepositedAmount, SUM(Q2Deposited) AS Q2TaxDepositedAmount, SUM(Q3Deposited) AS Q3TaxDepositedAmount, SUM(Q4Deposited) AS Q4TaxDepositedAmount, "
            str += " SUM(Q1Deposited) + SUM(Q2Deposited) + SUM(Q3Deposited) +SUM(Q4Deposited) AS TotalTaxDepositedAmount , "

            str += " SUM(Q1PaymentAmt) as Q1PayAmt,SUM(Q2PaymentAmt) as Q2PayAmt,SUM(Q3PaymentAmt) as Q3PayAmt,SUM(Q4PaymentAmt) as Q4PayAmt , "
            str += " SUM(Q1PaymentAmt) + SUM(Q2PaymentAmt) + SUM(Q3PaymentAmt) +SUM(Q4PaymentAmt) AS TotalPaymentAmt "

            str += " FROM "
            ' Each of the eight UNION branches joins transactions to their challan on Orgid,
            ' Challanid and FinYear, keeps only formcode '24q', and groups by orgid, DeducteeId
            ' and Finyear. The branches differ only in the ChallanMonth set, the quarter column
            ' that receives the sums, and the source tables.
            str += " (Select dt.orgid, dt.DeducteeId, dt.Finyear, "
            str += " SUM (dt.TotalTaxDeductedorCollected) as Q1Deducter ,0 AS Q2Deducter,0 AS  Q3Deducter ,0 AS  Q4Deducter , "
            str += " SUM(dt.TotalTaxdeposited) as Q1Deposited , 0 AS Q2Deposited, 0 AS Q3Deposited, 0 AS Q4Deposited,1 as Quarter , "
            str += " SUM(dt.PaymentAmount) as Q1PaymentAmt , 0 as Q2PaymentAmt , 0 as Q3PaymentAmt , 0 as Q4PaymentAmt "
            str += " from  DeducteeTransactions dt  "
            str += " inner join  HeadEntryTaxDeposit Ht  on  dt.Orgid=HT.Orgid AND dt.Challanid=HT.Challanid  AND dt.Finyear=Ht.FinYear "
            ' ChallanMonth 1, 2 and 3 go into the Q1 columns. The Q2, Q3 and Q4 branches take
            ' months 4–6, 7–9 and 10–12, so a challan with a month outside 1–12 appears in no
            ' branch.
            str += " where HT.ChallanMonth  in (1,2,3)  and ht.formcode='24q'  and ht.FinYear <=2012 group by  dt.orgid, dt.DeducteeId, dt.Finyear  "
            ' UNION removes duplicate rows. It does not merge real data here, because each
            ' branch's rows carry their own Quarter constant and group key, and the two table sets
            ' cover FinYear ranges that do not overlap.
            str += " union "
            str += " Select dt.orgid, dt.DeducteeId, dt.Finyear, "
            str += " 0 AS Q1Deducter,  SUM(dt.TotalTaxDeductedorCollected) as Q2Deducter ,0 AS  Q3Deducter, 0 AS  Q4Deducter, 0 AS Q1Deposited, "
            str += " SUM(dt.TotalTaxdeposited) as Q2Deposited ,0 AS Q3Deposited, 0 AS Q4Deposited ,2 as Quarter , "
            str += " 0 as Q1PaymentAmt , SUM(dt.PaymentAmount) as Q2PaymentAmt , 0 as Q3PaymentAmt , 0 as Q4PaymentAmt "
            str += " from  DeducteeTransactions dt "
            str += " inner join  HeadEntryTaxDeposit Ht  on  dt.Orgid=HT.Orgid AND dt.Challanid=HT.Challanid  AND dt.Finyear=Ht.FinYear "
            str += " where HT.ChallanMonth  in (4,5,6) and ht.formcode='24q' and ht.FinYear <=2012  group by  dt.orgid, dt.DeducteeId, dt.Finyear "

            str += " union "
            str += " Select dt.orgid, dt.DeducteeId, dt.Finyear, "
            str += " 0  AS Q1Deducter,0 AS Q2Deducter, SUM (dt.TotalTaxDeductedorCollected) as Q3Deducter ,0 AS Q4Deducter, "
            str += " 0 AS Q1Deposited,0 AS Q2Deposited,SUM (dt.TotalTaxdeposited) as Q3Deposited  ,0 AS Q4Deposited,3 as Quarter , "
            str += " 0 as Q1PaymentAmt , 0 as Q2PaymentAmt , SUM(dt.PaymentAmount) as Q3PaymentAmt , 0 as Q4PaymentAmt "
            str += " from  DeducteeTransactions dt "
            str += " inner join  HeadEntryTaxDeposit Ht  on  dt.Orgid=HT.Orgid AND dt.Challanid=HT.Challanid  AND dt.Finyear=Ht.FinYear "
            str += " where HT.ChallanMonth  in (7,8,9) and ht.formcode='24q' and ht.FinYear <=2012 group by  dt.orgid, dt.DeducteeId, dt.Finyear "

            str += " union "
            str += " Select dt.orgid, dt.DeducteeId, dt.Finyear, "
            str += " 0 AS Q1Deducter,0 AS Q2Deducter,0 AS Q3Deducter, SUM (dt.TotalTaxDeductedorCollected) as Q4Deducter , "
            str += " 0 AS Q1Deposited,0 AS Q2Deposited,0 AS Q3Deposited, SUM(dt.TotalTaxdeposited) as Q4Deposited  ,4 as Quarter , "
            str += " 0 as Q1PaymentAmt , 0 as Q2PaymentAmt , 0 as Q3PaymentAmt , SUM(dt.PaymentAmount) as Q4PaymentAmt "
            str += " from  DeducteeTransactions dt "
            str += " inner join  HeadEntryTaxDeposit Ht  on  dt.Orgid=HT.Orgid AND dt.Challanid=HT.Challanid  AND dt.Finyear=Ht.FinYear "
            str += " where HT.ChallanMonth  in (10,11,12) and ht.formcode='24q' and ht.FinYear <=2012 group by  dt.orgid, dt.DeducteeId, dt.Finyear   "

            str += " Union "

            ' From here on the same four quarter branches read DeducteeTransactions2013 and
            ' HeadEntryTaxDeposit2013, for FinYear above the cut-off. The branches above read the
            ' base tables for FinYear at or below it.
            str += " Select dt.orgid, dt.DeducteeId, dt.Finyear, "
            str += " SUM (dt.TotalTaxDeductedorCollected) as Q1Deducter ,0 AS Q2Deducter,0 AS  Q3Deducter ,0 AS  Q4Deducter , "
            str += " SUM(dt.TotalTaxdeposited) as Q1Deposited , 0 AS Q2Deposited, 0 AS Q3Deposited, 0 AS Q4Deposited,1 as Quarter ,"
            str += " SUM(dt.PaymentAmount) as Q1PaymentAmt , 0 as Q2PaymentAmt , 0 as Q3PaymentAmt , 0 as Q4PaymentAmt "
            str += " from  DeducteeTransactions2013 dt  "
            str += " inner join  HeadEntryTaxDeposit2013 Ht  on  dt.Orgid=HT.Orgid AND dt.Challanid=HT.Challanid  AND dt.Finyear=Ht.FinYear "
            str += " where HT.ChallanMonth  in (1,2,3)  and ht.formcode='24q'  and ht.FinYear > 2012 group by  dt.orgid, dt.DeducteeId, dt.Finyear  "

            str += " union "
            str += " Select dt.orgid, dt.DeducteeId, dt.Finyear, "
            str += " 0 AS Q1Deducter,  SUM(dt.TotalTaxDeductedorCollected) as Q2Deducter ,0 AS  Q3Deducter, 0 AS  Q4Deducter, "
            str += " 0 AS Q1Deposited,SUM(dt.TotalTaxdeposited) as Q2Deposited ,0 AS Q3Deposited, 0 AS Q4Deposited ,2 as Quarter , "
            str += " 0 as Q1PaymentAmt , SUM(dt.PaymentAmount) as Q2PaymentAmt , 0 as Q3PaymentAmt , 0 as Q4PaymentAmt "
            str += " from  DeducteeTransactions2013 dt "
            str += " inner join  HeadEntryTaxDeposit2013 Ht  on  dt.Orgid=HT.Orgid AND dt.Challanid=HT.Challanid  AND dt.Finyear=Ht.FinYear "
            str += " where HT.ChallanMonth  in (4,5,6) and ht.formcode='24q' and ht.FinYear > 2012  group by  dt.orgid, dt.DeducteeId, dt.Finyear "

            str += " union "
            str += " Select dt.orgid, dt.DeducteeId, dt.Finyear, "
            str += " 0  AS Q1Deducter,0 AS Q2Deducter, SUM (dt.TotalTaxDeductedorCollected) as Q3Deducter ,0 AS Q4Deducter, "
            str += " 0 AS Q1Deposited,0 AS Q2Deposited,SUM (dt.TotalTaxdeposited) as Q3Deposited  ,0 AS Q4Deposited,3 as Quarter , "
            str += " 0 as Q1PaymentAmt , 0 as Q2PaymentAmt , SUM(dt.PaymentAmount) as Q3PaymentAmt , 0 as Q4PaymentAmt "
            str += " from  DeducteeTransactions2013 dt "
            str += " inner join  HeadEntryTaxDeposit2013 Ht  on  dt.Orgid=HT.Orgid AND dt.Challanid=HT.Challanid  AND dt.Finyear=Ht.FinYear "
            str += " where HT.ChallanMonth  in (7,8,9) and ht.formcode='24q' and ht.FinYear > 2012 group by  dt.orgid, dt.DeducteeId, dt.Finyear "

            str += " union "
            str += " Select dt.orgid, dt.DeducteeId, dt.Finyear, "
            str += " 0 AS Q1Deducter,0 AS Q2Deducter,0 AS Q3Deducter, SUM (dt.TotalTaxDeductedorCollected) as Q4Deducter , "
            str += " 0 AS Q1Deposited,0 AS Q2Deposited,0 AS Q3Deposited, SUM(dt.TotalTaxdeposited) as Q4Deposited  ,4 as Quarter , "
            str += " 0 as Q1PaymentAmt , 0 as Q2PaymentAmt , 0 as Q3PaymentAmt , SUM(dt.PaymentAmount) as Q4PaymentAmt "
            str += " from  DeducteeTransactions2013 dt "
            str += " inner join  HeadEntryTaxDeposit2013 Ht  on  dt.Orgid=HT.Orgid AND dt.Challanid=HT.Challanid  AND dt.Finyear=Ht.FinYear "
            str += " where HT.ChallanMonth  in (10,11,12) and ht.formcode='24q' and ht.FinYear > 2012 group by  dt.orgid, dt.DeducteeId, dt.Finyear ) AS A "


            ' Worked example: one deductee has Q2-branch transactions of 100 and 50 (challan month
            ' 5) and a Q4 transaction of 30 (month 11) in the same FinYear. That gives two A rows,
            ' which this GROUP BY sums to Q2TaxDeductAmount 150, Q4TaxDeductAmount 30 and
            ' TotalTaxDeductAmount 180.
            str += " GROUP BY A.orgid, A.DeducteeId, A.FinYear;"

            Dim dt As DataTable
            Dim bln As Boolean = True
            ' The returned table is filtered by TABLE_NAME below, so it must expose a column of
            ' that name.
            dt = GetDataBaseView("V")
            ' CREATE VIEW fails when a view with that name already exists, so any existing view is
            ' dropped first. This way the current definition in str always replaces the stored
            ' one.
            If dt.Select("TABLE_NAME='SUMMARRYtAXdEDUCTION'").Length > 0 Then
                executequery("drop view SUMMARRYtAXdEDUCTION", True)
                bln = True
            End If
            If bln = True Then
                executequery(str, True)
            End If
            ' Disposal is reached only on the success path; if an exception is thrown, the Catch
            ' only logs it.
            dt.Dispose()
        Catch ex As Exception
            Clslogger.LogInfo(ex)
            Clslogger.LogInfo(ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Creates each missing Revised table as an empty copy of its base table, then adds a primary
    ''' key where one is listed. Tables that already exist are left as they are. The table list is
    ''' read once at the start, so each check uses that snapshot. An exception stops the remaining
    ''' checks and logs only the message and stack trace.
    ''' </summary>
    Friend Sub CreateRevisedReturnTable()
        Try
            Dim str As String = ""
            Dim dt As DataTable
            dt = GetDataBaseTable()
            ' The If branches are empty on purpose: an existing table is skipped, and only the
            ' Else branch creates one.
            If dt.Select("TABLE_NAME='TDSRevisedDataFile'").Length > 0 Then

            Else
                ' TDSRevisedDataFile is the only table defined column by column here. All the
                ' others are copied from a base table.
                str = "CREATE TABLE TDSRevisedDataFile ( Orgid VARCHAR(50), OrgName VARCHAR(75) ,FinYear number , Quarter VARCHAR(50) ,FormCode VARCHAR(4), TanNo VARCHAR(12) , TdsFlagRevised bit default 0, RegularAcknowNo VARCHAR(50), PreviousAcknowNO VARCHAR(50), OrgDate DateTime , PrevDate Datetime ) "
                executequery(str, True)
            End If
            If dt.Select("TABLE_NAME='OrganizationMasterRevised'").Length > 0 Then

            Else
                ' SELECT INTO with the always-false WHERE 1=2 copies the base table's column
                ' structure but no rows. No primary key is added afterwards for the organisation,
                ' authorised-person and OrgTDS copies.
                str = "Select * into OrganizationMasterRevised from OrganizationMaster where 1=2"
                executequery(str, True)
            End If
            If dt.Select("TABLE_NAME='OrgAuthorisedPersonsRevised'").Length > 0 Then

            Else
                str = "Select * into OrgAuthorisedPersonsRevised from OrgAuthorisedPersons where 1=2"
                executequery(str, True)
            End If
            If dt.Select("TABLE_NAME='OrgTDSDetailRevised'").Length > 0 Then

            Else
                str = "Select * into OrgTDSDetailRevised from OrgTDSDetail where 1=2"
                executequery(str, True)
            End If
            If dt.Select("TABLE_NAME='ChallanSerialRevised'").Length > 0 Then

            Else
                str = "Select * into ChallanSerialRevised from ChallanSerial where 1=2"
                executequery(str, True)
                ' SELECT INTO does not copy constraints, so the key is added as a separate
                ' statement after the copy. If the copy fails, this ALTER runs against a missing
                ' table and the error goes to the Catch.
                str = "Alter Table ChallanSerialRevised ADD PRIMARY KEY (ChallnID)"
                executequery(str, True)
            End If
            If dt.Select("TABLE_NAME='ChallanTranSerialRevised'").Length > 0 Then

            Else
                str = "Select * into ChallanTranSerialRevised from ChallanTranSerial where 1=2"
                executequery(str, True)
                ' The key is composite, so one ChallanID can appear with many TransactionIDs, but
                ' each pair is unique.
                str = "ALTER TABLE ChallanTranSerialRevised ADD PRIMARY KEY (ChallanID, TransactionID)"
                executequery(str, True)
            End If
            If dt.Select("TABLE_NAME='DeducteeMasterRevised'").Length > 0 Then

            Else
                str = "Select * into DeducteeMasterRevised from DeducteeMaster where 1=2"
                executequery(str, True)
                ' The key is DeducteeID plus Quarter, so the same deductee can have one row per
                ' quarter in the revised master.
                str = "Alter Table DeducteeMasterRevised ADD PRIMARY KEY (DeducteeID,Quarter)"
                executequery(str, True)
            End If
            If dt.Select("TABLE_NAME='DeducteeTransactionsRevised'").Length > 0 Then

            Else
                str = "Select * into DeducteeTransactionsRevised from DeducteeTransactions where 1=2"
                executequery(str, True)
                str = "Alter Table DeducteeTransactionsRevised ADD PRIMARY KEY (Transactionid)"
                executequery(str, True)
            End If

            If dt.Select("TABLE_NAME='HeadEntryTaxDepositRevised'").Length > 0 Then

            Else
                str = "Select * into HeadEntryTaxDepositRevised from HeadEntryTaxDeposit where 1=2"
                executequery(str, True)
                str = "Alter Table HeadEntryTaxDepositRevised ADD PRIMARY KEY (Challanid)"
                executequery(str, True)
            End If
            If dt.Select("TABLE_NAME='EmployeeSalaryDetailsRevised'").Length > 0 Then

            Else
                str = "Select * into EmployeeSalaryDetailsRevised from EmployeeSalaryDetails where 1=2"
                executequery(str, True)
                str = "Alter Table EmployeeSalaryDetailsRevised ADD PRIMARY KEY (Salaryid)"
                executequery(str, True)
            End If
            If dt.Select("TABLE_NAME='EmployeeAllowancesRevised'").Length > 0 Then

            Else
                str = "Select * into EmployeeAllowancesRevised from EmployeeAllowances where 1=2"
                executequery(str, True)
                str = "Alter Table EmployeeAllowancesRevised ADD PRIMARY KEY (Rowid)"
                executequery(str, True)
            End If
            If dt.Select("TABLE_NAME='EmployeeChapVIADetailsRevised'").Length > 0 Then

            Else
                str = "Select * into EmployeeChapVIADetailsRevised from EmployeeChapVIADetails where 1=2"
                executequery(str, True)
                str = "Alter Table EmployeeChapVIADetailsRevised ADD PRIMARY KEY (Rowid)"
                executequery(str, True)
            End If
            ' Disposal of the table list is skipped if any create or alter above throws.
            dt.Dispose()
        Catch ex As Exception
            Clslogger.LogInfo(ex.Message)
            Clslogger.LogInfo(ex.StackTrace)
        End Try
    End Sub
End Module
