' Brings the application database up to the table and column layout that the rest of the program
' reads and writes. CreateNewTable2013 and CreateGrpTable2013 read the current table list once
' through GetDataBaseTable. They then test each table name against that snapshot and either create
' the table, copy an empty structure from an older table, or add missing columns. Existing tables
' and their rows are left in place, apart from two report tables that are rebuilt on each call.
' All statements go through the shared executequery, and errors are written to Clslogger instead
' of being raised. Add_Grpfield and UpdateTablesChanges2021 add or resize single columns through
' AlterTable and direct ALTER statements.
Option Compare Text
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports DataAccessLayer.ClsDataClient
Imports System.Security.Cryptography
Imports System.Web
Imports LicenseModule.LicenseVal
Imports System.Management
Imports System.Io
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json.Linq
Imports  DataAccessLayer.ClsDLDataManager
Imports System.Windows.Forms
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Data.OleDb
Imports System.Web.Script.Serialization.JavaScriptSerializer
Imports GenricClass.modIncomeTax
Partial Module modCommon

#Region "2013 Tabls Add"

    ''' <summary>
    ''' Opens the shared connection and reads its "Indexes" schema collection. It returns the
    ''' INDEX_NAME of the first row whose TABLE_NAME matches the argument. When a table has several
    ''' indexes, only the one the provider lists first is returned. The connection is left open for
    ''' the caller.
    ''' </summary>
    Private Function GetPrimaryKeys(table As String) As String
        open_connect()
        Dim dtPrimaryKeys As DataTable = DataAccessLayer.ClsDLDataManager.conn.GetSchema("Indexes")

        For Each Row As DataRow In dtPrimaryKeys.Rows
            ' The row value is an Object, so this is a late-bound comparison, and Option Compare
            ' Text makes it ignore case: "employeemaster" matches rows for "EmployeeMaster".
            If Row("TABLE_NAME") = table Then
                Return CStr(Row("INDEX_NAME"))
            End If
        Next
        ' Reached when no index row names the table, including when the table does not exist.
        Return ""
    End Function

    ''' <summary>
    ''' Creates each missing table in the list below and updates a few existing ones. Most blocks
    ''' have their own Try, so a failed statement is logged and the next table is still attempted.
    ''' Blocks without an inner Try fall through to the outer Catch and skip everything after them.
    ''' </summary>
    Friend Sub CreateNewTable2013()
        Dim dt As New DataTable
        Dim sqlstr As String = ""
        ' ErrTable is set only by some of the blocks that lack an inner Try. A failure elsewhere
        ' is logged under the last name set, or an empty one.
        Dim ErrTable As String = String.Empty
        Try
            ' The table list is read once into dt, and every check below uses this snapshot. A
            ' table created by one block is therefore still absent from dt for any check made
            ' later in the same call.
            dt = GetDataBaseTable()
            Try
                ' Select returns the matching rows of the snapshot. A non-empty result means the
                ' table exists and the block does nothing, even if that table's columns differ
                ' from the CREATE text below.
                If dt.Select("TABLE_NAME='AcknowledgementMaster15GH'").Length > 0 Then

                Else
                    ' The table is created first and the key is added by a separate ALTER. If the
                    ' CREATE succeeds but the ALTER fails, the next call finds the table and skips
                    ' both steps, so this code does not add the key later.
                    sqlstr = "CREATE TABLE AcknowledgementMaster15GH(RowID varchar(50),OrgId varchar(50) , FinYear smallint , FormCode varchar(50), Acknowledgement1 VARCHAR(20), Acknowledgement2 VARCHAR(20),Acknowledgement3 VARCHAR(20),Acknowledgement4 VARCHAR(20))"
                    executequery(sqlstr, True)
                    sqlstr = "Alter Table AcknowledgementMaster15GH ADD PRIMARY KEY (RowID)"
                    executequery(sqlstr, True)
                End If
            Catch ex2 As Exception
                ' Only a fixed message is logged. The exception detail is dropped and processing
                ' moves on to the next table.
                Clslogger.LogInfo("Error in Tabparent form Create Table AcknowledgementMaster15GH")
            End Try
            Try
                If dt.Select("TABLE_NAME='DeducteeMaster15GH'").Length > 0 Then

                Else
                    ' State, PinCode, Gender, RecptType and the Number flags carry default 0, so
                    ' rows inserted without them hold 0 rather than null.
                    sqlstr = "CREATE TABLE DeducteeMaster15GH(OrgId varchar(50) ,DeducteeID varchar(50), DeducteeCode varchar(50) , LastName VARCHAR(50), FirstName VARCHAR(50), MiddleName VARCHAR(50), FlatNo VARCHAR(50), Premises VARCHAR(50), Road VARCHAR(50), Area VARCHAR(50), city VARCHAR(50), State Nvarchar(20) default 0, PinCode Nvarchar(8) default 0, PAN VARCHAR(50), DateofJoining DateTime, RetirementDate DateTime, DateofBirth DateTime, Gender Nvarchar(20) default 0, FatherName VARCHAR(100), EmailId VARCHAR(50), Designation VARCHAR(50), Occupation VARCHAR(100), RecptType Varchar(50) default 0, CreatedBy VARCHAR(100), CreatedOn DateTime, LastUpdatedBy VARCHAR(100), LastUpdatedOn DateTime, RecState Number default 0, DeducteeType Number default 0, PanRefNumber VARCHAR(100), AutoNumber Number default 0, RecordFlag VARCHAR(50), PanUpdateFlag VARCHAR(50), DNameFlag VARCHAR(50), PanvalidFlag Bit, PanCountUpdate Number default 0, FlagPanVerify Number default 0, TraceDBName VARCHAR(50) , DedAddress VARCHAR(50), DedContact VARCHAR(50), DedTIN VARCHAR(50), STDCode VARCHAR(50), Telephone VARCHAR(50), MobileNo VARCHAR(50), FormType VARCHAR(50) )"
                    executequery(sqlstr, True)
                    ' With DeducteeID as primary key, inserting a second row with the same
                    ' DeducteeID is rejected.
                    sqlstr = "Alter Table DeducteeMaster15GH ADD PRIMARY KEY (DeducteeID)"
                    executequery(sqlstr, True)
                End If
            Catch ex2 As Exception
                Clslogger.LogInfo("Error in Tabparent form Create Table DeducteeMaster15GH")
            End Try
            Try
                If dt.Select("TABLE_NAME='TableForm15GH'").Length > 0 Then

                Else
                    ' No primary key is added to this table, so the database does not stop
                    ' duplicate rows.
                    sqlstr = "CREATE TABLE TableForm15GH(OrgId varchar(50) ,DeducteeID varchar(50), DeducteeCode varchar(50) , UIDNumber VARCHAR(50), WhetherIncomeTax Number default 0, FinYear smallint , EstIncome Number default 0,  EstTotalIncome Number default 0, TotalForm15G smallint, AggregateAmt15G Number default 0, DeclarationDate DateTime, AmtIncomePaid Number default 0, IncomePaidDate DateTime, Quarter VARCHAR(10), FormType VARCHAR(15),RecordType VARCHAR(20),CorrectionType VARCHAR(20),Ifyeslatestassessmentyear VARCHAR(10))"
                    executequery(sqlstr, True)
                End If
            Catch ex3 As Exception
                Clslogger.LogInfo("Error in Tabparent form Create Table TableForm15GH")
            End Try
            Try
                ' Unlike the blocks above, an existing table is not simply skipped. It goes to
                ' AlterTableCol, so a table lacking IDNumberOrAccountNo can receive it as
                ' varchar(125).
                If Not (dt.Select("TABLE_NAME='IncomeDetailsForm15GH'").Length > 0) Then
                    sqlstr = "CREATE TABLE IncomeDetailsForm15GH(OrgId varchar(50) ,DeducteeID varchar(50), DeducteeCode varchar(50) , FinYear smallint, IDNumberOrAccountNo VARCHAR(125), NatureOfIncome VARCHAR(150), SectionUnderTaxDeduductible VARCHAR(10),AmtIncomePaid Number default 0, Quarter VARCHAR(10), FormType VARCHAR(15),RecordType VARCHAR(20),CorrectionType VARCHAR(20),UIDNumber VARCHAR(50))"
                    executequery(sqlstr, True)
                Else
                    Dim ncolumn = {"IDNumberOrAccountNo"}
                    Dim ntype = {"varchar(125)"}
                    ' The column name and its type are passed as matching one-element arrays, with
                    ' DeducteeID and "Add" as the remaining arguments.
                    AlterTableCol("IncomeDetailsForm15GH", ncolumn, ntype, "DeducteeID", "Add")
                End If
            Catch ex3 As Exception
                Clslogger.LogInfo("Error in Tabparent form Create Table IncomeDetailsForm15GH")
            End Try

            Try
                ' The Revised table repeats the column list of TableForm15GH. A column change made
                ' to one CREATE statement is not applied to the other by this code.
                If dt.Select("TABLE_NAME='TableForm15GHRevised'").Length > 0 Then

                Else
                    sqlstr = "CREATE TABLE TableForm15GHRevised(OrgId varchar(50) ,DeducteeID varchar(50), DeducteeCode varchar(50) , UIDNumber VARCHAR(50), WhetherIncomeTax Number default 0, FinYear smallint , EstIncome Number default 0,  EstTotalIncome Number default 0, TotalForm15G smallint, AggregateAmt15G Number default 0, DeclarationDate DateTime, AmtIncomePaid Number default 0, IncomePaidDate DateTime, Quarter VARCHAR(10), FormType VARCHAR(15),RecordType VARCHAR(20),CorrectionType VARCHAR(20),Ifyeslatestassessmentyear VARCHAR(10))"
                    executequery(sqlstr, True)
                End If
            Catch ex3 As Exception
                Clslogger.LogInfo("Error in Tabparent form Create Table TableForm15GHRevised")
            End Try
            Try
                ' Same create-or-add-column handling as IncomeDetailsForm15GH, applied to its
                ' Revised counterpart.
                If Not (dt.Select("TABLE_NAME='IncomeDetailsForm15GHRevised'").Length > 0) Then
                    sqlstr = "CREATE TABLE IncomeDetailsForm15GHRevised(OrgId varchar(50) ,DeducteeID varchar(50), DeducteeCode varchar(50) , FinYear smallint, IDNumberOrAccountNo VARCHAR(125), NatureOfIncome VARCHAR(150), SectionUnderTaxDeduductible VARCHAR(10),AmtIncomePaid Number default 0, Quarter VARCHAR(10), FormType VARCHAR(15),RecordType VARCHAR(20),CorrectionType VARCHAR(20),UIDNumber VARCHAR(50))"
                    executequery(sqlstr, True)
                Else
                    Dim ncolumn = {"IDNumberOrAccountNo"}
                    Dim ntype = {"varchar(125)"}
                    AlterTableCol("IncomeDetailsForm15GHRevised", ncolumn, ntype, "DeducteeID", "Add")
                End If
            Catch ex3 As Exception
                Clslogger.LogInfo("Error in Tabparent form Create Table IncomeDetailsForm15GHRevised")
            End Try

            Try
                If dt.Select("TABLE_NAME='EmployeeHRAWithLandLordPAN'").Length > 0 Then

                Else
                    ' Rows tie to a salary record through Salaryid and are told apart by Rowid. No
                    ' key is declared, so the database enforces uniqueness of neither.
                    sqlstr = "CREATE TABLE EmployeeHRAWithLandLordPAN(OrgId varchar(50) ,Salaryid varchar(50), Rowid varchar(50) , Finyear smallint , LandLordName VARCHAR(100) ,  LandLordPAN VARCHAR(15))"
                    executequery(sqlstr, True)
                End If
            Catch ex3 As Exception
                Clslogger.LogInfo("Error in Tabparent form Create Table EmployeeHRAWithLandLordPAN")
            End Try

            Try
                If dt.Select("TABLE_NAME='EmployeeHRAWithLandLordPANRevised'").Length > 0 Then

                Else
                    sqlstr = "CREATE TABLE EmployeeHRAWithLandLordPANRevised(OrgId varchar(50) ,Salaryid varchar(50), Rowid varchar(50) , Finyear smallint , LandLordName VARCHAR(100) ,  LandLordPAN VARCHAR(15))"
                    executequery(sqlstr, True)
                End If
            Catch ex3 As Exception
                Clslogger.LogInfo("Error in Tabparent form Create Table EmployeeHRAWithLandLordPANRevised")
            End Try

            Try
                If dt.Select("TABLE_NAME='EmployeeHousePropertyLenderPAN'").Length > 0 Then

                Else
                    ' Same layout as the landlord tables, with lender name and PAN in place of
                    ' landlord name and PAN.
                    sqlstr = "CREATE TABLE EmployeeHousePropertyLenderPAN(OrgId varchar(50) ,Salaryid varchar(50), Rowid varchar(50) , Finyear smallint , LenderName VARCHAR(100) ,  LenderPAN VARCHAR(15))"
                    executequery(sqlstr, True)
                End If
            Catch ex3 As Exception
                Clslogger.LogInfo("Error in Tabparent form Create Table EmployeeHousePropertyLenderPAN")
            End Try

            Try
                If dt.Select("TABLE_NAME='EmployeeHousePropertyLenderPANRevised'").Length > 0 Then

                Else
                    sqlstr = "CREATE TABLE EmployeeHousePropertyLenderPANRevised(OrgId varchar(50) ,Salaryid varchar(50), Rowid varchar(50) , Finyear smallint , LenderName VARCHAR(100) ,  LenderPAN VARCHAR(15))"
                    executequery(sqlstr, True)
                End If
            Catch ex3 As Exception
                Clslogger.LogInfo("Error in Tabparent form Create Table EmployeeHousePropertyLenderPANRevised")
            End Try

            Try
                If dt.Select("TABLE_NAME='EmployeeSuperAnnuationAdditional'").Length > 0 Then

                Else
                    ' Amount columns default to 0. Datefrom and DateTo have no default and stay
                    ' null when an insert omits them.
                    sqlstr = "CREATE TABLE EmployeeSuperAnnuationAdditional(OrgId varchar(50) ,Salaryid varchar(50), Rowid varchar(50) , Finyear smallint , WhetherContributionsPaid VARCHAR(10) ,  NameSuperannuationFund VARCHAR(100),  Datefrom DateTime,  DateTo DateTime, AmtPrincipalSuper Number default 0, AvgRateTaxProceedingThreeYrs Number default 0, AmtDeductionSuper Number default 0, GrossTotIncome Number default 0)"
                    executequery(sqlstr, True)
                End If
            Catch ex3 As Exception
                Clslogger.LogInfo("Error in Tabparent form Create Table EmployeeSuperAnnuationAdditional")
            End Try

            Try
                If dt.Select("TABLE_NAME='EmployeeSuperAnnuationAdditionalRevised'").Length > 0 Then

                Else
                    sqlstr = "CREATE TABLE EmployeeSuperAnnuationAdditionalRevised(OrgId varchar(50) ,Salaryid varchar(50), Rowid varchar(50) , Finyear smallint , WhetherContributionsPaid VARCHAR(10) ,  NameSuperannuationFund VARCHAR(100),  Datefrom DateTime,  DateTo DateTime, AmtPrincipalSuper Number default 0, AvgRateTaxProceedingThreeYrs Number default 0, AmtDeductionSuper Number default 0, GrossTotIncome Number default 0)"
                    executequery(sqlstr, True)
                End If
            Catch ex3 As Exception
                Clslogger.LogInfo("Error in Tabparent form Create Table EmployeeSuperAnnuationAdditionalRevised")
            End Try

            ' This block has no inner Try. A failure here goes to the outer Catch with ErrTable
            ' naming this table, and none of the later tables are checked in this call.
            If dt.Select("TABLE_NAME='HeadEntryTaxDeposit2013'").Length > 0 Then
            Else
                ErrTable = "HeadEntryTaxDeposit2013"
                ' SELECT ... INTO with WHERE 1=2 copies the listed columns and their types from
                ' HeadEntryTaxDeposit into a new table. No rows are copied, because 1=2 never
                ' holds.
                sqlstr = "Select Orgid,Challanid,CreatedBy,CreatedOn,LastUpdatedBy,LastUpdatedOn,RecState,RecordType,FinYear,ChallanMonth,"
                sqlstr = sqlstr & " SectionCode,FormCode,TaxDeductedAmount,TaxActuallyDeposited,IncomeTax,Surcharge,EducationCess,Shec,Interest,"
                sqlstr = sqlstr & " Others,Penalty,TotalAmount,ChallanNo,BSRCode,DateDeposit,CheckEmployee,Corrected,Bookentryflag,Companyflag,"
                sqlstr = sqlstr & " [RowNO],BookEntry,ChallanKey,Recpt24G,DDOSeq,CH_Qtr,RecordFlag,CHAmtFlag,Interest1,Others1,"
                sqlstr = sqlstr & " TDSFileBookEntry  into HeadEntryTaxDeposit2013 from HeadEntryTaxDeposit where 1=2"
                executequery(sqlstr, True)
                ' Keys are not carried over by SELECT ... INTO, so Challanid is made the primary
                ' key here.
                sqlstr = "Alter Table HeadEntryTaxDeposit2013 ADD PRIMARY KEY (Challanid)"
                executequery(sqlstr, True)
            End If

            ' Runs only when OrganizationMaster is listed. Each statement is guarded by IF NOT
            ' EXISTS against INFORMATION_SCHEMA.COLUMNS, so a column already present is left alone
            ' and the block can run on every call.
            If dt.Select("TABLE_NAME='OrganizationMaster'").Length > 0 Then
                sqlstr = "IF NOT EXISTS(SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'OrganizationMaster' AND COLUMN_NAME = 'CSIUserName') "
                sqlstr = sqlstr + "BEGIN ALTER TABLE OrganizationMaster ADD CSIUserName VARCHAR(50) NULL END"
                executequery(sqlstr, True)
                sqlstr = "IF NOT EXISTS(SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'OrganizationMaster' AND COLUMN_NAME = 'CSIPassword') "
                sqlstr = sqlstr + "BEGIN ALTER TABLE OrganizationMaster ADD CSIPassword VARCHAR(50) NULL END"
                executequery(sqlstr, True)
                sqlstr = "IF NOT EXISTS(SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'OrganizationMaster' AND COLUMN_NAME = 'CSIRemember') "
                sqlstr = sqlstr + "BEGIN ALTER TABLE OrganizationMaster ADD CSIRemember BIT NULL END"
                executequery(sqlstr, True)
            End If

            ' Suppose a database where DeducteeTransactions2013 is first created further down.
            ' This check then fails, because dt was read before the creation. IsNewRegime and
            ' DefaultDPNRates are added only on a later call, once the listing includes the table.
            If dt.Select("TABLE_NAME='DeducteeTransactions2013'").Length > 0 Then
                ErrTable = "DeducteeTransactions2013"
                sqlstr = "IF NOT EXISTS(SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'DeducteeTransactions2013' AND COLUMN_NAME = 'IsNewRegime') "
                sqlstr = sqlstr + "BEGIN ALTER TABLE DeducteeTransactions2013 ADD IsNewRegime BIT NULL END"
                executequery(sqlstr, True)
            End If

            ' Same existence test as the block above, repeated for a second guarded column. Both
            ' blocks run in the same call whenever the table is listed.
            If dt.Select("TABLE_NAME='DeducteeTransactions2013'").Length > 0 Then
                ErrTable = "DeducteeTransactions2013"
                sqlstr = "IF NOT EXISTS(SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'DeducteeTransactions2013' AND COLUMN_NAME = 'DefaultDPNRates') "
                sqlstr = sqlstr + "BEGIN ALTER TABLE DeducteeTransactions2013 ADD DefaultDPNRates Int NULL END"
                executequery(sqlstr, True)
            End If

            ' Only IsNewRegime is added to DeducteeTransactionsRevised here. DefaultDPNRates is
            ' added only to the 2013 table.
            If dt.Select("TABLE_NAME='DeducteeTransactionsRevised'").Length > 0 Then
                ErrTable = "DeducteeTransactionsRevised"
                sqlstr = "IF NOT EXISTS(SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'DeducteeTransactionsRevised' AND COLUMN_NAME = 'IsNewRegime') "
                sqlstr = sqlstr + "BEGIN ALTER TABLE DeducteeTransactionsRevised ADD IsNewRegime BIT NULL END"
                executequery(sqlstr, True)
            End If
            sqlstr = ""
            If dt.Select("TABLE_NAME='DeducteeTransactions2013'").Length > 0 Then

            Else
                ErrTable = "DeducteeTransactions2013"
                ' The new table gets exactly the columns named in this list, copied empty from
                ' DeducteeTransactions. Source columns not listed are left out, and further
                ' columns reach DeducteeTransactions2013 only through the guarded ALTER steps on a
                ' later call.
                sqlstr = "Select Orgid,Transactionid,Challanid,DeducteeId,SectionCode,Finyear,RecState,RecordType,posted,DatePosted,Option1,"
                sqlstr = sqlstr & " PaymentAmount,DateTaxDeducted,DateAmountPaid,BookEntry,SurchargeCheck,"
                sqlstr = sqlstr & " TDSRateOriginal, SurchargeRateOriginal, ECRateOriginal, SHECRateOriginal,"
                sqlstr = sqlstr & " TDSRateUser,SurchargeRateUser,ECRateUser,SHECRateUser,"
                sqlstr = sqlstr & " TDSAmtOriginal, SurchargeAmtOriginal, ECAmtOriginal, SHECAmtOriginal,TotalAmtOriginal,"
                sqlstr = sqlstr & " TDSAmtUser,SurchargeAmtUser,ECAmtUser,SHECAmtUser,TotalAmtUser,Interest,PaymentDesc,FormCode,"
                sqlstr = sqlstr & " ExpenseCapitalOutgo,AmtTaxDeductedPresRate,AmtTaxDeductedLessPresRate,TotalTaxDeductedorCollected,TotalTaxdeposited,"
                sqlstr = sqlstr & " ReasonforNonDeduction,TotalValueofPurchase,FlagRevised,Flagtype,CreatedBy,Createdon,LastUpdatedBy,LastUpdatedOn,ReportStatus,"
                sqlstr = sqlstr & " Reliefreturn,Annuxre,DDqtr,[DD_status_indicator],RecordFlag,DTAmtFlag,PanUpdateFlag,TorgRate,DDTypeT,DDNameT,"
                sqlstr = sqlstr & " PanCountUpdate,SurCheck2,SurCheck3  into DeducteeTransactions2013 from DeducteeTransactions where 1=2"
                executequery(sqlstr, True)
                ' Transactionid becomes the key, so a repeated transaction ID is rejected.
                sqlstr = "Alter Table DeducteeTransactions2013 ADD PRIMARY KEY (Transactionid)"
                executequery(sqlstr, True)
            End If
            sqlstr = ""
            Try
                If dt.Select("TABLE_NAME='Employee12BADetails'").Length > 0 Then

                Else
                    ' SNO and SnOrder are plain columns with no key or uniqueness rule. A given
                    ' employee and year may hold any number of rows.
                    sqlstr = "CREATE TABLE Employee12BADetails(OrgId varchar(50) ,Empid varchar(50) , Finyear smallint , SNO smallint , PerquisitesName VARCHAR(250) ,  ValueofPerq Number default 0, AmtRecovered Number default 0, AmtChargeable Number default 0 , SnOrder Number default 0)"
                    executequery(sqlstr, True)
                End If
            Catch ex3 As Exception
                Clslogger.LogInfo("Error in Tabparent form Create Table Employee12BADetails")
            End Try
            sqlstr = ""
            Try
                If dt.Select("TABLE_NAME='Employee12BAOthers'").Length > 0 Then

                Else
                    ' Holds one set of tax-paid fields per row, keyed by nothing. EmployerCompany
                    ' is a smallint flag column with no default.
                    sqlstr = "CREATE TABLE Employee12BAOthers(OrgId varchar(50) ,Empid varchar(50) , Finyear smallint ,  TaxPaidEmployer Number default 0 , DateofPayGov DateTime , EmployerCompany smallint )"
                    executequery(sqlstr, True)
                End If
            Catch ex3 As Exception
                Clslogger.LogInfo("Error in Tabparent form Create Table Employee12BAOthers")
            End Try

            sqlstr = ""
            Try
                If dt.Select("TABLE_NAME='Employee12BAOthersBenefit'").Length > 0 Then

                Else
                    sqlstr = "CREATE TABLE Employee12BAOthersBenefit(OrgId varchar(50) ,Empid varchar(50) , Finyear smallint ,  PerquisitesName VARCHAR(250) ,  ValueofPerq Number default 0, AmtRecovered Number default 0, AmtChargeable Number default 0 , SnOrder Number default 0 )"
                    executequery(sqlstr, True)
                End If
            Catch ex3 As Exception
                Clslogger.LogInfo("Error in Tabparent form Create Table Employee12BAOthers")
            End Try

            sqlstr = ""
            If dt.Select("TABLE_NAME='DeducteeActive'").Length > 0 Then

            Else
                ErrTable = "DeducteeActive"
                ' The composite key on OrgId, DeduteeId and ActiveYear allows one row per
                ' organisation, deductee and year. Inserting the same triple twice is rejected.
                sqlstr = "CREATE TABLE DeducteeActive (OrgId VARCHAR(50) ,DeduteeId VARCHAR(50) ,DecteeCode VARCHAR(50) , ActiveYear smallint  , ShowAll smallint )"
                executequery(sqlstr, True)
                sqlstr = "ALTER TABLE DeducteeActive ADD PRIMARY KEY (OrgId, DeduteeId,ActiveYear)"
                executequery(sqlstr, True)
            End If

            sqlstr = ""
            If dt.Select("TABLE_NAME='GroupMaster'").Length > 0 Then

            Else
                ErrTable = "GroupMaster"
                ' Same statements as in CreateGrpTable2013. Whichever routine runs first creates
                ' the table, and the other skips it, provided its own listing is read after the
                ' creation.
                sqlstr = "CREATE TABLE GroupMaster (ID VARCHAR(5) ,[Name] VARCHAR(50) ,[Category] VARCHAR(50) , [Remarks] VARCHAR(250) )"
                executequery(sqlstr, True)
                sqlstr = "ALTER TABLE GroupMaster ADD PRIMARY KEY (ID)"
                executequery(sqlstr, True)
            End If

            Try
                If dt.Select("TABLE_NAME='LinkedFiles'").Length > 0 Then

                Else
                    ' FileID defaults to GenGUID(), so an insert that omits it still gets an
                    ' identifier. FilePath and LocalPath use MEMO rather than a sized VARCHAR.
                    sqlstr = "CREATE TABLE LinkedFiles (FileID GUID default GenGUID(), OrgId VARCHAR(50), MasterType Number, MasterID VARCHAR(50), FileName VARCHAR(255) , FilePath MEMO,  LocalPath MEMO, IsLocal Number default 0, Remarks VARCHAR(255), Ext VARCHAR(255))"
                    executequery(sqlstr, True)
                End If
            Catch ex3 As Exception
                Clslogger.LogInfo("Error in Tabparent form Create Table LinkedFiles")
            End Try
            sqlstr = ""
            ' DDTransactionTempReport is rebuilt on every call. An existing copy is dropped, which
            ' discards any rows in it.
            If dt.Select("TABLE_NAME='DDTransactionTempReport'").Length > 0 Then
                sqlstr = "Drop table DDTransactionTempReport "
                executequery(sqlstr, True)
                ' SELECT * makes the new empty table take every column DeducteeTransactions has at
                ' this moment, so later column additions to the source show up after the next
                ' rebuild.
                sqlstr = "Select * into DDTransactionTempReport from DeducteeTransactions Where 1=2"
                executequery(sqlstr, True)
            Else
                sqlstr = "Select * into DDTransactionTempReport from DeducteeTransactions Where 1=2"
                executequery(sqlstr, True)
            End If
            sqlstr = ""
            ' Same rebuild for the 2013 report table. It runs after the guarded column additions
            ' above, so it picks up IsNewRegime and DefaultDPNRates whenever
            ' DeducteeTransactions2013 already had them when dt was read.
            If dt.Select("TABLE_NAME='DDTransactionTempReport2013'").Length > 0 Then
                sqlstr = "Drop table DDTransactionTempReport2013 "
                executequery(sqlstr, True)
                sqlstr = "Select * into DDTransactionTempReport2013 from DeducteeTransactions2013 Where 1=2"
                executequery(sqlstr, True)
            Else
                sqlstr = "Select * into DDTransactionTempReport2013 from DeducteeTransactions2013 Where 1=2"
                executequery(sqlstr, True)
            End If
            ' dt is disposed here on the normal path and again in the Catch, so both exits release
            ' it.
            dt.Dispose()
        Catch ex As Exception
            ' The outer Catch logs the table name, message and stack trace and does not rethrow.
            ' The caller returns normally whether or not every table was created.
            Clslogger.LogInfo("Error in CreateNewTable2013 " & ErrTable & " function in form load ")
            Clslogger.LogInfo(ex.Message)
            Clslogger.LogInfo(ex.StackTrace)
            sqlstr = ""
            dt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Creates only GroupMaster and LinkedFiles, using the same statements and snapshot check as
    ''' CreateNewTable2013. It reads its own listing, so it can run before or after
    ''' CreateNewTable2013 and each table is still created once.
    ''' </summary>
    Friend Sub CreateGrpTable2013()
        Dim dt As New DataTable
        Dim sqlstr As String = ""
        Dim ErrTable As String = String.Empty
        Try
            ' A fresh listing is taken here rather than shared with CreateNewTable2013, so tables
            ' made by an earlier call are seen as present.
            dt = GetDataBaseTable()
            sqlstr = ""
            If dt.Select("TABLE_NAME='GroupMaster'").Length > 0 Then

            Else
                ErrTable = "GroupMaster"
                sqlstr = "CREATE TABLE GroupMaster (ID VARCHAR(5) ,[Name] VARCHAR(50) ,[Category] VARCHAR(50) , [Remarks] VARCHAR(250) )"
                executequery(sqlstr, True)
                sqlstr = "ALTER TABLE GroupMaster ADD PRIMARY KEY (ID)"
                executequery(sqlstr, True)
            End If

            Try
                ' This block has its own Try, so a failed LinkedFiles creation is logged and dt is
                ' still disposed on the normal path.
                If dt.Select("TABLE_NAME='LinkedFiles'").Length > 0 Then

                Else
                    sqlstr = "CREATE TABLE LinkedFiles (FileID GUID default GenGUID(), OrgId VARCHAR(50), MasterType Number, MasterID VARCHAR(50), FileName VARCHAR(255) , FilePath MEMO,  LocalPath MEMO, IsLocal Number default 0, Remarks VARCHAR(255), Ext VARCHAR(255))"
                    executequery(sqlstr, True)
                End If
            Catch ex3 As Exception
                Clslogger.LogInfo("Error in Tabparent form Create Table LinkedFiles")
            End Try
            dt.Dispose()
        Catch ex As Exception
            Clslogger.LogInfo("Error in CreateNewTable2013 " & ErrTable & " function in form load ")
            Clslogger.LogInfo(ex.Message)
            Clslogger.LogInfo(ex.StackTrace)
            sqlstr = ""
            dt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Adds a GroupName VARCHAR(50) column to OrganizationMaster through AlterTable, passing OrgId
    ''' and "Add". Any exception is logged and swallowed, so the caller cannot tell whether the
    ''' column was added.
    ''' </summary>
    Public Sub Add_Grpfield()
        Dim grp() As String = New String() {"GroupName"}
        Dim grpvalues() As String = New String() {"VARCHAR(50)"}
        Try
            AlterTable("OrganizationMaster", grp, grpvalues, "OrgId", "Add")
        Catch ex As Exception
            Clslogger.LogInfo("Error in Add_Grpfield function")
            Clslogger.LogInfo(ex)
            Clslogger.LogInfo(ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Applies a fixed set of column changes to the 2013 and Revised tables. There is no Try here,
    ''' so an exception raised out of AlterTable or executequery reaches the caller and the later
    ''' changes are not attempted.
    ''' </summary>
    Public Sub UpdateTablesChanges2021()
        ' Each AlterTable call pairs a one-element name array with a one-element type array, and
        ' the type text includes its default clause.
        Dim array5() As String = {"regime115BAC"}
        Dim array6() As String = {"Varchar(10) Default N"}
        AlterTable("EmployeesalaryDetails", array5, array6, "orgid", "Add")
        AlterTable("EmployeesalaryDetailsRevised", array5, array6, "orgid", "Add")

        Dim array16() As String = {"IsNotFiledThreePreceeding"}
        Dim array12() As String = {"Varchar(10) Default N"}
        ' The key-column argument differs between the pair: Transactionid for
        ' DeducteeTransactions2013 but DeducteeID for DeducteeTransactionsRevised. The same split
        ' is used for SurCheck4 and SurCheck5 below.
        AlterTable("DeducteeTransactions2013", array16, array12, "Transactionid", "Add")
        AlterTable("DeducteeTransactionsRevised", array16, array12, "DeducteeID", "Add")

        ' SurCheck4 and SurCheck5 are added as YESNO columns defaulting to NO. Each is a separate
        ' call per table, so every column goes to both tables.
        Dim array17() As String = {"SurCheck4"}
        Dim array13() As String = {"YESNO DEFAULT NO"}
        AlterTable("DeducteeTransactions2013", array17, array13, "Transactionid", "Add")
        AlterTable("DeducteeTransactionsRevised", array17, array13, "DeducteeID", "Add")

        Dim array18() As String = {"SurCheck5"}
        Dim array14() As String = {"YESNO DEFAULT NO"}
        AlterTable("DeducteeTransactions2013", array18, array14, "Transactionid", "Add")
        AlterTable("DeducteeTransactionsRevised", array18, array14, "DeducteeID", "Add")

        ' These two statements run on every call with no existence check. They set PRAltStdCode to
        ' VARCHAR(5) and PRAltPhone to VARCHAR(12), and the database can reject the change if
        ' stored values are longer than the new size.
        DataAccessLayer.ClsDLDataManager.executequery("ALTER TABLE OrgAuthorisedPersonsRevised ALTER COLUMN PRAltStdCode VARCHAR(5)", True)
        DataAccessLayer.ClsDLDataManager.executequery("ALTER TABLE OrgAuthorisedPersonsRevised ALTER COLUMN PRAltPhone VARCHAR(12)", True)
    End Sub

#End Region

End Module
