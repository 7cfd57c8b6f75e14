-- Stored procedures, functions and views of the eTDS2021 database.
-- Each object is written from what its callers in the DAL/exe pass in and read back:
-- the paged grids (challans, Annexure I/II/III) return a one-row summary with the row count in "counts"
-- for @flag = 1 and one page of rows for @flag = 0 (page @pageNumber, zero-based, of @pagesize rows).
-- Ids are GUID strings kept in VARCHAR(50) columns; UNIQUEIDENTIFIER parameters compare with them.

CREATE FUNCTION dbo.udfSplitString (@List NVARCHAR(MAX), @Delimiter NVARCHAR(10))
RETURNS @Result TABLE (Splitdata NVARCHAR(400))
AS
BEGIN
    -- Splits a delimited list into one row per item (empty items are skipped).
    DECLARE @Pos INT
    DECLARE @Item NVARCHAR(400)
    SET @List = ISNULL(@List, '') + @Delimiter
    SET @Pos = CHARINDEX(@Delimiter, @List)
    WHILE @Pos > 0
    BEGIN
        SET @Item = LTRIM(RTRIM(SUBSTRING(@List, 1, @Pos - 1)))
        IF LEN(@Item) > 0
            INSERT INTO @Result (Splitdata) VALUES (@Item)
        SET @List = SUBSTRING(@List, @Pos + LEN(@Delimiter), LEN(@List))
        SET @Pos = CHARINDEX(@Delimiter, @List)
    END
    RETURN
END
GO

CREATE FUNCTION dbo.getsectionvalueFromCode (@SEC NVARCHAR(20), @FormCode NVARCHAR(10))
RETURNS NVARCHAR(20)
AS
BEGIN
    -- Maps a challan section code to the section value of the given form (Forms_SectionCode);
    -- a code without a mapping is returned unchanged.
    DECLARE @Value NVARCHAR(20)
    SELECT @Value = [Value] FROM Forms_SectionCode WHERE SectionCode1 = @SEC AND Formno = @FormCode
    RETURN ISNULL(@Value, @SEC)
END
GO

CREATE VIEW getStateOrder
AS
-- States (PickCode group 4): SysCode is what DeducteeMaster/OrganizationMaster.State hold,
-- Order1 is the position in the state lists (GenricClass State); the return file's code is
-- GenricClass StateRevised.getstatecode(SysCode).
SELECT SysCode, [Text], Order1
FROM PickCode
WHERE PickCode = 4
GO

CREATE VIEW GetUserName
AS
-- User list of the user-management screen (frmUserinfo): UserType is the group shown.
SELECT UserID AS Userid, LoginID AS LoginId, LGPassword AS LGPAssword, AccessLevel,
       CASE AccessLevel WHEN 0 THEN 'Administrator' WHEN 1 THEN 'Advanced User' ELSE 'Basic User' END AS UserType
FROM UserMaster
GO

CREATE VIEW ChallanDeposit
AS
-- Challans of all years with their section code as SEC (legacy filing path, ClsDLFilling).
SELECT Orgid, Challanid, CreatedBy, CreatedOn, LastUpdatedBy, LastUpdatedOn, RecState, RecordType, FinYear, ChallanMonth, FormCode, TaxDeductedAmount, TaxActuallyDeposited, IncomeTax, Surcharge, EducationCess, Shec, Interest, Others, Penalty, TotalAmount, ChallanNo, BSRCode, DateDeposit, CheckEmployee, Corrected, Bookentryflag, Companyflag, RowNO, BookEntry, ChallanKey, Recpt24G, DDOSeq, CH_Qtr, RecordFlag, CHAmtFlag, Interest1, Others1, TDSFileBookEntry, SectionCode AS SEC FROM HeadEntryTaxDeposit2013
UNION ALL
SELECT Orgid, Challanid, CreatedBy, CreatedOn, LastUpdatedBy, LastUpdatedOn, RecState, RecordType, FinYear, ChallanMonth, FormCode, TaxDeductedAmount, TaxActuallyDeposited, IncomeTax, Surcharge, EducationCess, Shec, Interest, Others, Penalty, TotalAmount, ChallanNo, BSRCode, DateDeposit, CheckEmployee, Corrected, Bookentryflag, Companyflag, RowNO, BookEntry, ChallanKey, Recpt24G, DDOSeq, CH_Qtr, RecordFlag, CHAmtFlag, Interest1, Others1, TDSFileBookEntry, SectionCode AS SEC FROM HeadEntryTaxDeposit
GO

CREATE VIEW OrganizationMaster1
AS
-- Other name under which the code reads OrganizationMaster (ClsDLOrganization branch constructor, 15G/H import); the same rows.
SELECT * FROM OrganizationMaster
GO

CREATE VIEW OrgTDSDetail1
AS
-- Other name under which the code reads OrgTDSDetail (ClsDLOrganization branch constructor, 15G/H import); the same rows.
SELECT * FROM OrgTDSDetail
GO

CREATE VIEW OrgBankDetails1
AS
-- Other name under which the code reads OrgBankDetails (ClsDLOrganization branch constructor, 15G/H import); the same rows.
SELECT * FROM OrgBankDetails
GO

CREATE VIEW OrgAuthorisedPersons1
AS
-- Other name under which the code reads OrgAuthorisedPersons (ClsDLOrganization branch constructor, 15G/H import); the same rows.
SELECT * FROM OrgAuthorisedPersons
GO

CREATE VIEW OrgTDSDetails
AS
-- Other name under which the code reads OrgTDSDetail (ClsDLOrganization branch constructor, 15G/H import); the same rows.
SELECT * FROM OrgTDSDetail
GO

CREATE PROCEDURE usp_GetChallanData
    @Orgid UNIQUEIDENTIFIER,
    @ddqtr INT,
    @finyear INT,
    @formcode NVARCHAR(10),
    @pageNumber INT = 0,
    @flag INT = 0,
    @pagesize INT = 24,
    @ChallanNo NVARCHAR(50) = '',
    @ChequeNo NVARCHAR(50) = '',
    @ChallanSerial NVARCHAR(50) = '',
    @SearchParam NVARCHAR(50) = '',
    @SearchText NVARCHAR(100) = ''
AS
BEGIN
    -- Challan grid of FrmChallanParameter. @flag 1: one row with counts and the Summary* totals;
    -- @flag 0: the rows of page @pageNumber in challan serial order.
    DECLARE @SearchDate DATETIME
    DECLARE @SearchAmount FLOAT
    DECLARE @Serial INT
    DECLARE @FirstRow INT
    DECLARE @LastRow INT
    IF @SearchParam = 'DateofDeposit' AND @SearchText <> ''
        SET @SearchDate = @SearchText
    IF @SearchParam IN ('TaxActualDesposited', 'IncomeTax', 'Interest', 'TotalAmount') AND @SearchText <> ''
        SET @SearchAmount = @SearchText
    IF @SearchParam = '' AND @ChallanSerial <> ''
        SET @Serial = @ChallanSerial
    IF @pagesize IS NULL OR @pagesize < 1
        SET @pagesize = 24
    SET @FirstRow = ISNULL(@pageNumber, 0) * @pagesize
    SET @LastRow = @FirstRow + @pagesize - 1

    CREATE TABLE #Challan (
        Challanid VARCHAR(50), OrgID VARCHAR(50), SerialNumber INT, ChallanNo NVARCHAR(255),
        BSRCode NVARCHAR(255), DateDeposit DATETIME, SectionCode NVARCHAR(255), TaxActuallyDeposited FLOAT,
        IncomeTax FLOAT, Surcharge FLOAT, EducationCess FLOAT, Interest FLOAT, Others FLOAT, Fees FLOAT,
        Penalty FLOAT, TotalAmount FLOAT, ChequeNo NVARCHAR(255), ChequeDate DATETIME, BookEntry BIT,
        ChallanStatus NVARCHAR(255), RowNO INT)

    IF @finyear >= 2013
    BEGIN
        INSERT INTO #Challan (Challanid, OrgID, SerialNumber, ChallanNo, BSRCode, DateDeposit, SectionCode,
            TaxActuallyDeposited, IncomeTax, Surcharge, EducationCess, Interest, Others, Fees, Penalty, TotalAmount,
            ChequeNo, ChequeDate, BookEntry, ChallanStatus, RowNO)
        SELECT H.Challanid, H.Orgid, CS.SerialNumber, H.ChallanNo, H.BSRCode, H.DateDeposit, H.SectionCode,
            H.TaxActuallyDeposited, H.IncomeTax, H.Surcharge, ISNULL(H.EducationCess, 0) + ISNULL(H.Shec, 0),
            H.Interest, H.Others, H.FeeDep, H.Penalty, H.TotalAmount, NULL, NULL, H.BookEntry, H.ChallanStatus, H.RowNO
        FROM HeadEntryTaxDeposit2013 H
        LEFT JOIN ChallanSerial CS ON CS.ChallnID = H.Challanid
        WHERE H.Orgid = @Orgid AND H.FinYear = @finyear AND H.FormCode = @formcode AND H.CH_Qtr = @ddqtr
    END
    ELSE
    BEGIN
        INSERT INTO #Challan (Challanid, OrgID, SerialNumber, ChallanNo, BSRCode, DateDeposit, SectionCode,
            TaxActuallyDeposited, IncomeTax, Surcharge, EducationCess, Interest, Others, Fees, Penalty, TotalAmount,
            ChequeNo, ChequeDate, BookEntry, ChallanStatus, RowNO)
        SELECT H.Challanid, H.Orgid, CS.SerialNumber, H.ChallanNo, H.BSRCode, H.DateDeposit, H.SectionCode,
            H.TaxActuallyDeposited, H.IncomeTax, H.Surcharge, ISNULL(H.EducationCess, 0) + ISNULL(H.Shec, 0),
            H.Interest, H.Others, H.FeeDep, H.Penalty, H.TotalAmount, H.ChequeNo, H.ChequeDate, H.BookEntry,
            H.ChallanStatus, H.RowNO
        FROM HeadEntryTaxDeposit H
        LEFT JOIN ChallanSerial CS ON CS.ChallnID = H.Challanid
        WHERE H.Orgid = @Orgid AND H.FinYear = @finyear AND H.FormCode = @formcode
          AND (H.CH_Qtr = @ddqtr OR (ISNULL(H.CH_Qtr, 0) = 0 AND ((H.ChallanMonth + 8) % 12) / 3 + 1 = @ddqtr))
    END

    -- search filters
    IF @ChallanNo <> ''
        DELETE FROM #Challan WHERE ISNULL(ChallanNo, '') NOT LIKE '%' + @ChallanNo + '%'
    IF @ChequeNo <> ''
        DELETE FROM #Challan WHERE ISNULL(ChequeNo, '') NOT LIKE '%' + @ChequeNo + '%'
    IF @Serial IS NOT NULL
        DELETE FROM #Challan WHERE ISNULL(SerialNumber, 0) <> @Serial
    IF @SearchParam = 'BSRCode' AND @SearchText <> ''
        DELETE FROM #Challan WHERE ISNULL(BSRCode, '') NOT LIKE '%' + @SearchText + '%'
    IF @SearchDate IS NOT NULL
        DELETE FROM #Challan WHERE DateDeposit IS NULL OR DateDeposit <> @SearchDate
    IF @SearchAmount IS NOT NULL AND @SearchParam = 'TaxActualDesposited'
        DELETE FROM #Challan WHERE ISNULL(TaxActuallyDeposited, 0) <> @SearchAmount
    IF @SearchAmount IS NOT NULL AND @SearchParam = 'IncomeTax'
        DELETE FROM #Challan WHERE ISNULL(IncomeTax, 0) <> @SearchAmount
    IF @SearchAmount IS NOT NULL AND @SearchParam = 'Interest'
        DELETE FROM #Challan WHERE ISNULL(Interest, 0) <> @SearchAmount
    IF @SearchAmount IS NOT NULL AND @SearchParam = 'TotalAmount'
        DELETE FROM #Challan WHERE ISNULL(TotalAmount, 0) <> @SearchAmount
    IF @SearchParam = 'ChallanStatus' AND @SearchText = 'NULL'
        DELETE FROM #Challan WHERE ChallanStatus IS NOT NULL AND ChallanStatus <> ''
    IF @SearchParam = 'ChallanStatus' AND @SearchText <> 'NULL' AND @SearchText <> ''
        DELETE FROM #Challan WHERE ISNULL(ChallanStatus, '') <> @SearchText

    IF @flag = 1
    BEGIN
        SELECT COUNT(*) AS counts,
            ISNULL(SUM(EducationCess), 0) AS SummaryEducationCess,
            ISNULL(SUM(Fees), 0) AS SummaryFee,
            ISNULL(SUM(IncomeTax), 0) AS SummaryIncomeTax,
            ISNULL(SUM(Interest), 0) AS SummaryInterest,
            ISNULL(SUM(Others), 0) AS SummaryOthers,
            ISNULL(SUM(Surcharge), 0) AS SummarySurcharge,
            ISNULL(SUM(TaxActuallyDeposited), 0) AS SummaryTaxActualDeposited,
            ISNULL(SUM(TotalAmount), 0) AS SummaryTotalAmount
        FROM #Challan
    END
    ELSE
    BEGIN
        SELECT C.OrgID, O.OrgName, C.Challanid, C.SerialNumber, C.ChallanNo AS [Challan No],
            C.BSRCode AS [BSR Code], C.DateDeposit AS [Date of Deposit], C.SectionCode,
            C.TaxActuallyDeposited AS [Tax Actual Deposited], C.IncomeTax AS [Income Tax], C.Surcharge,
            C.EducationCess AS [EducationCess + SHEC], C.Interest, C.Others, C.Fees, C.Penalty, C.TotalAmount,
            C.ChequeNo AS [Cheque No], C.ChequeDate AS [Cheque Date],
            CASE WHEN C.BookEntry = 1 THEN 'Yes' ELSE 'No' END AS [Book Entry],
            C.ChallanStatus AS [Challan Status]
        FROM #Challan C
        LEFT JOIN OrganizationMaster O ON O.OrgId = C.OrgID
        WHERE (SELECT COUNT(*) FROM #Challan C2
               WHERE ISNULL(C2.SerialNumber, 0) < ISNULL(C.SerialNumber, 0)
                  OR (ISNULL(C2.SerialNumber, 0) = ISNULL(C.SerialNumber, 0) AND C2.Challanid < C.Challanid))
              BETWEEN @FirstRow AND @LastRow
        ORDER BY C.SerialNumber, C.Challanid
    END
    DROP TABLE #Challan
END
GO

CREATE PROCEDURE usp_GetAnnexureData
    @Orgid UNIQUEIDENTIFIER,
    @ddqtr INT,
    @finyear INT,
    @formcode NVARCHAR(10),
    @pageNumber INT = 0,
    @flag INT = 0,
    @pagesize INT = 24,
    @FirstName NVARCHAR(100) = '',
    @PAN NVARCHAR(20) = '',
    @ChallanSerial NVARCHAR(20) = '',
    @SearchParam NVARCHAR(50) = '',
    @SearchText NVARCHAR(100) = ''
AS
BEGIN
    -- Deductee-transaction grid (Annexure I) of FrmTransactionParameter. @flag 1: one row with counts
    -- and the Summary* totals; @flag 2: the matching transaction ids are put into TranIDTable (for the
    -- export); @flag 0: the rows of page @pageNumber in challan serial order.
    DECLARE @SearchDate DATETIME
    DECLARE @SearchAmount FLOAT
    DECLARE @Serial INT
    DECLARE @FirstRow INT
    DECLARE @LastRow INT
    IF @SearchParam IN ('DateAmountPaid', 'DateTaxDeducted') AND @SearchText <> ''
        SET @SearchDate = @SearchText
    IF @SearchParam IN ('PaymentAmount', 'TDSAmtUser', 'TaxDeducted', 'TaxDeposited') AND @SearchText <> ''
        SET @SearchAmount = @SearchText
    IF @SearchParam = '' AND @ChallanSerial <> ''
        SET @Serial = @ChallanSerial
    IF @pagesize IS NULL OR @pagesize < 1
        SET @pagesize = 24
    SET @FirstRow = ISNULL(@pageNumber, 0) * @pagesize
    SET @LastRow = @FirstRow + @pagesize - 1

    CREATE TABLE #Trans (
        Transactionid VARCHAR(50), DeducteeID VARCHAR(50), ChallanSerial INT, DeducteeCode INT,
        DeducteeName NVARCHAR(255), PAN NVARCHAR(255), SectionCode NVARCHAR(255), DateAmountPaid DATETIME,
        PaymentAmount FLOAT, TDS FLOAT, Surcharge FLOAT, EducationCess FLOAT, SHEC FLOAT, TotalTaxDeducted FLOAT,
        TotalTaxDeposited FLOAT, DateTaxDeducted DATETIME, ReasonforNonDeduction NVARCHAR(255), BookEntry BIT,
        FlagType INT)

    IF @finyear >= 2013
    BEGIN
        INSERT INTO #Trans (Transactionid, DeducteeID, ChallanSerial, DeducteeCode, DeducteeName, PAN, SectionCode, DateAmountPaid,
            PaymentAmount, TDS, Surcharge, EducationCess, SHEC, TotalTaxDeducted, TotalTaxDeposited, DateTaxDeducted,
            ReasonforNonDeduction, BookEntry, FlagType)
        SELECT DT.Transactionid, DT.DeducteeId, CS.SerialNumber, DM.DeducteeCode,
            ISNULL(DM.FirstName, '') + ISNULL(' ' + DM.MiddleName, '') + ISNULL(' ' + DM.LastName, ''), DM.PAN,
            DT.SectionCode, DT.DateAmountPaid, DT.PaymentAmount, DT.TDSAmtUser, DT.SurchargeAmtUser, DT.ECAmtUser,
            DT.SHECAmtUser, DT.TotalTaxDeductedorCollected, DT.TotalTaxdeposited, DT.DateTaxDeducted,
            DT.ReasonforNonDeduction, DT.BookEntry, DT.Flagtype
        FROM DeducteeTransactions2013 DT
        INNER JOIN DeducteeMaster DM ON DM.DeducteeID = DT.DeducteeId
        LEFT JOIN ChallanSerial CS ON CS.ChallnID = DT.Challanid
        WHERE DT.Orgid = @Orgid AND DT.Finyear = @finyear AND DT.FormCode = @formcode AND DT.DDqtr = @ddqtr
          AND DT.DeducteeId NOT IN (SELECT DeduteeId FROM DeducteeActive WHERE OrgId = @Orgid AND ActiveYear = @finyear AND DeduteeId IS NOT NULL)
    END
    ELSE
    BEGIN
        INSERT INTO #Trans (Transactionid, DeducteeID, ChallanSerial, DeducteeCode, DeducteeName, PAN, SectionCode, DateAmountPaid,
            PaymentAmount, TDS, Surcharge, EducationCess, SHEC, TotalTaxDeducted, TotalTaxDeposited, DateTaxDeducted,
            ReasonforNonDeduction, BookEntry, FlagType)
        SELECT DT.Transactionid, DT.DeducteeId, CS.SerialNumber, DM.DeducteeCode,
            ISNULL(DM.FirstName, '') + ISNULL(' ' + DM.MiddleName, '') + ISNULL(' ' + DM.LastName, ''), DM.PAN,
            DT.SectionCode, DT.DateAmountPaid, DT.PaymentAmount, ISNULL(DT.TDSAmtUser, 0) + ISNULL(DT.TDSAmtUserLessPres, 0), DT.SurchargeAmtUser, DT.ECAmtUser,
            DT.SHECAmtUser, DT.TotalTaxDeductedorCollected, DT.TotalTaxdeposited, DT.DateTaxDeducted,
            DT.ReasonforNonDeduction, DT.BookEntry, DT.Flagtype
        FROM DeducteeTransactions DT
        INNER JOIN DeducteeMaster DM ON DM.DeducteeID = DT.DeducteeId
        LEFT JOIN ChallanSerial CS ON CS.ChallnID = DT.Challanid
        WHERE DT.Orgid = @Orgid AND DT.Finyear = @finyear AND DT.FormCode = @formcode AND DT.DDqtr = @ddqtr
          AND DT.DeducteeId NOT IN (SELECT DeduteeId FROM DeducteeActive WHERE OrgId = @Orgid AND ActiveYear = @finyear AND DeduteeId IS NOT NULL)
    END

    IF @FirstName <> ''
        DELETE FROM #Trans WHERE DeducteeName NOT LIKE '%' + @FirstName + '%'
    IF @PAN <> ''
        DELETE FROM #Trans WHERE ISNULL(PAN, '') NOT LIKE '%' + @PAN + '%'
    IF @Serial IS NOT NULL
        DELETE FROM #Trans WHERE ISNULL(ChallanSerial, 0) <> @Serial
    IF @SearchParam = 'SectionCode' AND @SearchText <> ''
        DELETE FROM #Trans WHERE ISNULL(SectionCode, '') NOT LIKE '%' + @SearchText + '%'
    IF @SearchParam = 'ReasonforLower' AND @SearchText <> ''
        DELETE FROM #Trans WHERE ISNULL(ReasonforNonDeduction, '') NOT LIKE '%' + @SearchText + '%'
    IF @SearchParam = 'BookEntry' AND @SearchText = '1'
        DELETE FROM #Trans WHERE ISNULL(BookEntry, 0) <> 1
    IF @SearchParam = 'BookEntry' AND @SearchText = '0'
        DELETE FROM #Trans WHERE ISNULL(BookEntry, 0) <> 0
    IF @SearchDate IS NOT NULL AND @SearchParam = 'DateAmountPaid'
        DELETE FROM #Trans WHERE DateAmountPaid IS NULL OR DateAmountPaid <> @SearchDate
    IF @SearchDate IS NOT NULL AND @SearchParam = 'DateTaxDeducted'
        DELETE FROM #Trans WHERE DateTaxDeducted IS NULL OR DateTaxDeducted <> @SearchDate
    IF @SearchAmount IS NOT NULL AND @SearchParam = 'PaymentAmount'
        DELETE FROM #Trans WHERE ISNULL(PaymentAmount, 0) <> @SearchAmount
    IF @SearchAmount IS NOT NULL AND @SearchParam = 'TDSAmtUser'
        DELETE FROM #Trans WHERE ISNULL(TDS, 0) <> @SearchAmount
    IF @SearchAmount IS NOT NULL AND @SearchParam = 'TaxDeducted'
        DELETE FROM #Trans WHERE ISNULL(TotalTaxDeducted, 0) <> @SearchAmount
    IF @SearchAmount IS NOT NULL AND @SearchParam = 'TaxDeposited'
        DELETE FROM #Trans WHERE ISNULL(TotalTaxDeposited, 0) <> @SearchAmount

    IF @flag = 1
    BEGIN
        SELECT COUNT(*) AS counts,
            ISNULL(SUM(PaymentAmount), 0) AS SummaryAmountPaid,
            ISNULL(SUM(EducationCess), 0) AS SummaryEducationCess,
            ISNULL(SUM(SHEC), 0) AS SummarySHEC,
            ISNULL(SUM(Surcharge), 0) AS SummarySurcharge,
            ISNULL(SUM(TDS), 0) AS SummaryTDS,
            ISNULL(SUM(TotalTaxDeducted), 0) AS SummaryTotalTaxDeducted,
            ISNULL(SUM(TotalTaxDeposited), 0) AS SummaryTotalTaxDeposited
        FROM #Trans
    END
    ELSE IF @flag = 2
    BEGIN
        DELETE FROM TranIDTable
        INSERT INTO TranIDTable (TID) SELECT Transactionid FROM #Trans
    END
    ELSE
    BEGIN
        SELECT T.Transactionid, T.DeducteeID, T.ChallanSerial, T.DeducteeCode AS [Deductee Code],
            T.DeducteeName AS [Deductee Name], T.PAN, T.SectionCode AS [Section Code],
            T.DateAmountPaid AS [Date of Payment], T.PaymentAmount AS [Amount Paid], T.TDS, T.Surcharge,
            T.EducationCess AS [Education Cess], T.SHEC, T.TotalTaxDeducted, T.TotalTaxDeposited,
            T.DateTaxDeducted AS [Date of Deduction], T.ReasonforNonDeduction AS [Reason for Lower],
            CASE WHEN T.BookEntry = 1 THEN 'Yes' ELSE 'No' END AS [Book Entry], T.FlagType
        FROM #Trans T
        WHERE (SELECT COUNT(*) FROM #Trans T2
               WHERE ISNULL(T2.ChallanSerial, 0) < ISNULL(T.ChallanSerial, 0)
                  OR (ISNULL(T2.ChallanSerial, 0) = ISNULL(T.ChallanSerial, 0) AND T2.Transactionid < T.Transactionid))
              BETWEEN @FirstRow AND @LastRow
        ORDER BY T.ChallanSerial, T.Transactionid
    END
    DROP TABLE #Trans
END
GO

CREATE PROCEDURE usp_GetTransactionsData
    @Orgid UNIQUEIDENTIFIER,
    @ddqtr INT,
    @finyear INT,
    @formcode NVARCHAR(10),
    @flag INT = 1
AS
BEGIN
    -- Transactions of the quarter's challans (2013 onwards).
    -- @flag 2: the DeducteeTransactions2013 rows the return file is built from (ClsDLFilling);
    -- @flag 1: the Annexure grid of the filing screen (frmfiling), in challan and serial order.
    IF @flag = 2
    BEGIN
        SELECT DT.*
        FROM DeducteeTransactions2013 DT
        WHERE DT.Orgid = @Orgid AND DT.Finyear = @finyear AND DT.FormCode = @formcode
          AND DT.Challanid IN (SELECT H.Challanid FROM ChallanSerial CS
                               INNER JOIN HeadEntryTaxDeposit2013 H ON CS.ChallnID = H.Challanid
                               WHERE H.Orgid = @Orgid AND H.FinYear = @finyear AND H.FormCode = @formcode
                                 AND H.CH_Qtr = @ddqtr)
        ORDER BY DT.Reliefreturn
    END
    ELSE
    BEGIN
        SELECT H.ChSrno AS [ChallanNo], 0 AS [Serial No], H.Challanid, DT.Transactionid AS TransactionId,
            DM.DeducteeCode AS [Deductee Code], DM.PAN, DM.FirstName AS [Name of the Deductee],
            DM.FlatNo AS [Address1], DM.Premises AS [Address2], DM.Road AS [Address3], DM.Area AS [Address4],
            DM.City AS [Address5], DM.State AS State, DM.PinCode AS Pincode,
            DT.DateAmountPaid AS [Date of Payment/Credit], DT.PaymentAmount AS [Amount Paid/Credited],
            ISNULL(DT.TDSAmtUser, 0) AS [TDS(Income Tax)], ISNULL(DT.SurchargeAmtUser, 0) AS SurchargeAmtUser,
            ISNULL(DT.ECAmtUser, 0) + ISNULL(DT.SHECAmtUser, 0) AS [Education Cess and SHEC],
            ISNULL(DT.TotalTaxDeductedorCollected, 0) AS [Total Tax Deducted],
            ISNULL(DT.TotalTaxdeposited, 0) AS [Total Tax Deposited],
            DT.DateTaxDeducted AS [Date of Deduction],
            DT.ReasonforNonDeduction AS [Reason for nondeduction/lower deduction],
            CASE WHEN DT.SectionCode = '94I' AND DT.Option1 = '6' THEN '4IA'
                 WHEN DT.SectionCode = '94I' THEN '4IB'
                 WHEN DT.SectionCode = '94J' AND DT.Option1 = '3' THEN '4JA'
                 WHEN DT.SectionCode = '94J' THEN '4JB'
                 ELSE DT.SectionCode END AS [Section Code],
            H.challan_status_indic
        FROM HeadEntryTaxDeposit2013 H
        INNER JOIN DeducteeTransactions2013 DT ON H.Challanid = DT.Challanid
        INNER JOIN DeducteeMaster DM ON DT.DeducteeId = DM.DeducteeID
        WHERE H.Orgid = @Orgid AND H.FinYear = @finyear AND H.CH_Qtr = @ddqtr AND H.FormCode = @formcode
        ORDER BY H.RowNO, DT.Reliefreturn
    END
END
GO

CREATE PROCEDURE usp_GetAnnexureIIData
    @Orgid UNIQUEIDENTIFIER,
    @finyear INT,
    @pageNumber INT = 0,
    @flag INT = 0,
    @pagesize INT = 24,
    @DeducteeCode NVARCHAR(20) = '',
    @FirstName NVARCHAR(100) = '',
    @PAN NVARCHAR(20) = ''
AS
BEGIN
    -- Salary (Annexure II) list of FrmEditSalary grid. @flag 1: one row with counts; @flag 0: page @pageNumber in deductee-code order.
    -- Column 4 (RowNo) and Empid/Salaryid are hidden by the caller.
    DECLARE @FirstRow INT
    DECLARE @LastRow INT
    IF @pagesize IS NULL OR @pagesize < 1
        SET @pagesize = 24
    SET @FirstRow = ISNULL(@pageNumber, 0) * @pagesize
    SET @LastRow = @FirstRow + @pagesize - 1

    SELECT ESD.Salaryid, ESD.Empid, DM.DeducteeCode, DM.FirstName, DM.PAN, DM.Designation,
        DM.DateofJoining, DM.RetirementDate, ESD.fld1a, ESD.fld1b, ESD.fld1c, ESD.fld2, ESD.fld4b, ESD.fld4c,
        ESD.fld6, ESD.fld7, ESD.fld8, ESD.fld10, ESD.fld11, ESD.fld12, ESD.surcharge, ESD.Ecess, ESD.SHEC,
        ESD.fld13III, ESD.fld15, ESD.fld16, ESD.fld17
    INTO #Emp
    FROM EmployeesalaryDetails ESD
    INNER JOIN DeducteeMaster DM ON DM.DeducteeID = ESD.Empid
    WHERE ESD.Orgid = @Orgid AND ESD.FinYear = @finyear
      AND ESD.Empid NOT IN (SELECT DeduteeId FROM DeducteeActive WHERE OrgId = @Orgid AND ActiveYear = @finyear AND DeduteeId IS NOT NULL)

    IF @DeducteeCode <> ''
        DELETE FROM #Emp WHERE ISNULL(CAST(DeducteeCode AS NVARCHAR(20)), '') <> LTRIM(RTRIM(@DeducteeCode))
    IF @FirstName <> ''
        DELETE FROM #Emp WHERE ISNULL(FirstName, '') NOT LIKE '%' + @FirstName + '%'
    IF @PAN <> ''
        DELETE FROM #Emp WHERE ISNULL(PAN, '') NOT LIKE '%' + @PAN + '%'

    IF @flag = 1
    BEGIN
        SELECT COUNT(*) AS counts, ISNULL(SUM(fld1a), 0) AS SummaryGrossSalary, ISNULL(SUM(fld16), 0) AS SummaryTaxDeducted
        FROM #Emp
    END
    ELSE
    BEGIN
        SELECT E.DeducteeCode AS [Employee Code], E.FirstName AS [Employee Name], E.PAN, E.Designation,
            (SELECT COUNT(*) FROM #Emp E2 WHERE ISNULL(E2.DeducteeCode, 0) < ISNULL(E.DeducteeCode, 0)
                OR (ISNULL(E2.DeducteeCode, 0) = ISNULL(E.DeducteeCode, 0) AND E2.Salaryid < E.Salaryid)) + 1 AS RowNo,
            E.DateofJoining, E.RetirementDate,
            E.fld1a AS [Total Amount of Salary], E.fld1b AS [Value of Perquisite U/s 17(2)],
            E.fld1c AS [Profits in lieu of salary U/s 17(3)], E.fld2 AS [Allowance exempt U/s 10],
            E.fld4b AS [Deduction U/s 16(ii)], E.fld4c AS [Deduction U/s 16(iii)],
            E.fld6 AS [Income chargeable under Salaries], E.fld7 AS [Other Income], E.fld8 AS [Gross Total Income],
            E.fld10 AS [Deductions under Chapter VI-A], E.fld11 AS [Total Taxable Income],
            E.fld12 AS [Tax on Total Income], E.surcharge AS [Surcharge],
            ISNULL(E.Ecess, 0) + ISNULL(E.SHEC, 0) AS [Education Cess], E.fld13III AS [Relief U/s 89],
            E.fld15 AS [Net Tax Payable], E.fld16 AS [Tax Deducted], E.fld17 AS [Shortfall/Excess],
            E.Empid, E.Salaryid
        FROM #Emp E
        WHERE (SELECT COUNT(*) FROM #Emp E2 WHERE ISNULL(E2.DeducteeCode, 0) < ISNULL(E.DeducteeCode, 0)
                OR (ISNULL(E2.DeducteeCode, 0) = ISNULL(E.DeducteeCode, 0) AND E2.Salaryid < E.Salaryid))
              BETWEEN @FirstRow AND @LastRow
        ORDER BY E.DeducteeCode, E.Salaryid
    END
    DROP TABLE #Emp
END
GO

CREATE PROCEDURE usp_GetAnnexureIIIData
    @Orgid UNIQUEIDENTIFIER,
    @finyear INT,
    @pageNumber INT = 0,
    @flag INT = 0,
    @pagesize INT = 24,
    @DeducteeCode NVARCHAR(20) = '',
    @FirstName NVARCHAR(100) = '',
    @PAN NVARCHAR(20) = ''
AS
BEGIN
    -- Pension (Annexure III) list of FrmEditPension grid. @flag 1: one row with counts; @flag 0: page @pageNumber in deductee-code order.
    -- Column 4 (RowNo) and Empid/Salaryid are hidden by the caller.
    DECLARE @FirstRow INT
    DECLARE @LastRow INT
    IF @pagesize IS NULL OR @pagesize < 1
        SET @pagesize = 24
    SET @FirstRow = ISNULL(@pageNumber, 0) * @pagesize
    SET @LastRow = @FirstRow + @pagesize - 1

    SELECT ESD.Salaryid, ESD.Empid, DM.DeducteeCode, DM.FirstName, DM.PAN, DM.Designation,
        DM.DateofJoining, DM.RetirementDate, ESD.fld1a, ESD.fld1b, ESD.fld1c, ESD.fld2, ESD.fld4b, ESD.fld4c,
        ESD.fld6, ESD.fld7, ESD.fld8, ESD.fld10, ESD.fld11, ESD.fld12, ESD.surcharge, ESD.Ecess, ESD.SHEC,
        ESD.fld13III, ESD.fld15, ESD.fld16, ESD.fld17
    INTO #Emp
    FROM EmployeePensionDetails ESD
    INNER JOIN DeducteeMaster DM ON DM.DeducteeID = ESD.Empid
    WHERE ESD.Orgid = @Orgid AND ESD.FinYear = @finyear
      AND ESD.Empid NOT IN (SELECT DeduteeId FROM DeducteeActive WHERE OrgId = @Orgid AND ActiveYear = @finyear AND DeduteeId IS NOT NULL)

    IF @DeducteeCode <> ''
        DELETE FROM #Emp WHERE ISNULL(CAST(DeducteeCode AS NVARCHAR(20)), '') <> LTRIM(RTRIM(@DeducteeCode))
    IF @FirstName <> ''
        DELETE FROM #Emp WHERE ISNULL(FirstName, '') NOT LIKE '%' + @FirstName + '%'
    IF @PAN <> ''
        DELETE FROM #Emp WHERE ISNULL(PAN, '') NOT LIKE '%' + @PAN + '%'

    IF @flag = 1
    BEGIN
        SELECT COUNT(*) AS counts, ISNULL(SUM(fld1a), 0) AS SummaryGrossSalary, ISNULL(SUM(fld16), 0) AS SummaryTaxDeducted
        FROM #Emp
    END
    ELSE
    BEGIN
        SELECT E.DeducteeCode AS [Employee Code], E.FirstName AS [Employee Name], E.PAN, E.Designation,
            (SELECT COUNT(*) FROM #Emp E2 WHERE ISNULL(E2.DeducteeCode, 0) < ISNULL(E.DeducteeCode, 0)
                OR (ISNULL(E2.DeducteeCode, 0) = ISNULL(E.DeducteeCode, 0) AND E2.Salaryid < E.Salaryid)) + 1 AS RowNo,
            E.DateofJoining, E.RetirementDate,
            E.fld1a AS [Total Amount of Salary], E.fld1b AS [Value of Perquisite U/s 17(2)],
            E.fld1c AS [Profits in lieu of salary U/s 17(3)], E.fld2 AS [Allowance exempt U/s 10],
            E.fld4b AS [Deduction U/s 16(ii)], E.fld4c AS [Deduction U/s 16(iii)],
            E.fld6 AS [Income chargeable under Salaries], E.fld7 AS [Other Income], E.fld8 AS [Gross Total Income],
            E.fld10 AS [Deductions under Chapter VI-A], E.fld11 AS [Total Taxable Income],
            E.fld12 AS [Tax on Total Income], E.surcharge AS [Surcharge],
            ISNULL(E.Ecess, 0) + ISNULL(E.SHEC, 0) AS [Education Cess], E.fld13III AS [Relief U/s 89],
            E.fld15 AS [Net Tax Payable], E.fld16 AS [Tax Deducted], E.fld17 AS [Shortfall/Excess],
            E.Empid, E.Salaryid
        FROM #Emp E
        WHERE (SELECT COUNT(*) FROM #Emp E2 WHERE ISNULL(E2.DeducteeCode, 0) < ISNULL(E.DeducteeCode, 0)
                OR (ISNULL(E2.DeducteeCode, 0) = ISNULL(E.DeducteeCode, 0) AND E2.Salaryid < E.Salaryid))
              BETWEEN @FirstRow AND @LastRow
        ORDER BY E.DeducteeCode, E.Salaryid
    END
    DROP TABLE #Emp
END
GO

CREATE PROCEDURE usp_MergeDeductees
    @Orgid UNIQUEIDENTIFIER,
    @finyear INT,
    @souDeducteeId UNIQUEIDENTIFIER,
    @desDeducteeId UNIQUEIDENTIFIER
AS
BEGIN
    -- Moves the source deductee's transactions of the year to the master (destination) deductee.
    -- The id is written as the master row holds it (GUID text), not as the parameter's own text form.
    DECLARE @Destination VARCHAR(50)
    SELECT @Destination = DeducteeID FROM DeducteeMaster WHERE DeducteeID = @desDeducteeId
    IF @Destination IS NULL
        RETURN
    UPDATE DeducteeTransactions2013 SET DeducteeId = @Destination
    WHERE Orgid = @Orgid AND Finyear = @finyear AND DeducteeId = @souDeducteeId
    UPDATE DeducteeTransactions SET DeducteeId = @Destination
    WHERE Orgid = @Orgid AND Finyear = @finyear AND DeducteeId = @souDeducteeId
END
GO

CREATE PROCEDURE usp_GetTaxableAllowances
    @SalaryID UNIQUEIDENTIFIER,
    @PeriodTypeId INT
AS
BEGIN
    -- Taxable part of the allowances of one period (PeriodType: 0 annual, 1-12 months) of a salary;
    -- the entertainment allowance is shown separately (ScheduleSSalaryDetail.TaxableEntAllowance) and
    -- is not included. Returns one row, one column.
    DECLARE @Taxable FLOAT
    SET @Taxable = 0
    SELECT @Taxable = @Taxable + ISNULL(SUM(A.TaxableAllowance), 0) FROM AllowanceHouseRent A
    WHERE A.PeriodTypeID = @PeriodTypeId AND A.AllowanceHouseRentSummaryId IN (SELECT ID FROM AllowanceHouseRentSummary WHERE ParentRefId = @SalaryID)
    SELECT @Taxable = @Taxable + ISNULL(SUM(A.TaxableAllowance), 0) FROM AllowanceTransport A
    WHERE A.PeriodTypeID = @PeriodTypeId AND A.AllowanceTransportSummaryId IN (SELECT ID FROM AllowanceTransportSummary WHERE ParentRefId = @SalaryID)
    SELECT @Taxable = @Taxable + ISNULL(SUM(A.TaxableAllowance), 0) FROM AllowanceConveyance A
    WHERE A.PeriodTypeID = @PeriodTypeId AND A.AllowanceConveyanceSummaryId IN (SELECT ID FROM AllowanceConveyanceSummary WHERE ParentRefId = @SalaryID)
    SELECT @Taxable = @Taxable + ISNULL(SUM(A.TaxableAllowance), 0) FROM AllowanceResearch A
    WHERE A.PeriodTypeID = @PeriodTypeId AND A.AllowanceResearchSummaryId IN (SELECT ID FROM AllowanceResearchSummary WHERE ParentRefId = @SalaryID)
    SELECT @Taxable = @Taxable + ISNULL(SUM(A.TaxableAllowance), 0) FROM AllowanceHelper A
    WHERE A.PeriodTypeID = @PeriodTypeId AND A.AllowanceHelperSummaryId IN (SELECT ID FROM AllowanceHelperSummary WHERE ParentRefId = @SalaryID)
    SELECT @Taxable = @Taxable + ISNULL(SUM(A.TaxableAllowance), 0) FROM AllowanceUniform A
    WHERE A.PeriodTypeID = @PeriodTypeId AND A.AllowanceUniformSummaryId IN (SELECT ID FROM AllowanceUniformSummary WHERE ParentRefId = @SalaryID)
    SELECT @Taxable = @Taxable + ISNULL(SUM(A.TaxableAllowance), 0) FROM AllowanceHillyArea A
    WHERE A.PeriodTypeID = @PeriodTypeId AND A.AllowanceHillyAreaSummaryId IN (SELECT ID FROM AllowanceHillyAreaSummary WHERE ParentRefId = @SalaryID)
    SELECT @Taxable = @Taxable + ISNULL(SUM(A.TaxableAllowance), 0) FROM AllowanceSpecialCompensatory A
    WHERE A.PeriodTypeID = @PeriodTypeId AND A.AllowanceSpecialCompensatorySummaryId IN (SELECT ID FROM AllowanceSpecialCompensatorySummary WHERE ParentRefId = @SalaryID)
    SELECT @Taxable = @Taxable + ISNULL(SUM(A.TaxableAllowance), 0) FROM AllowanceTransportEmployee A
    WHERE A.PeriodTypeID = @PeriodTypeId AND A.AllowanceTransportEmployeeSummaryId IN (SELECT ID FROM AllowanceTransportEmployeeSummary WHERE ParentRefId = @SalaryID)
    SELECT @Taxable = @Taxable + ISNULL(SUM(A.TaxableAllowance), 0) FROM AllowanceCompensatoryFieldArea A
    WHERE A.PeriodTypeID = @PeriodTypeId AND A.AllowanceCompensatoryFieldAreaSummaryId IN (SELECT ID FROM AllowanceCompensatoryFieldAreaSummary WHERE ParentRefId = @SalaryID)
    SELECT @Taxable = @Taxable + ISNULL(SUM(A.TaxableAllowance), 0) FROM AllowanceCompensatoryModifiedFieldArea A
    WHERE A.PeriodTypeID = @PeriodTypeId AND A.AllowanceCompensatoryModifiedFieldAreaSummaryId IN (SELECT ID FROM AllowanceCompensatoryModifiedFieldAreaSummary WHERE ParentRefId = @SalaryID)
    SELECT @Taxable = @Taxable + ISNULL(SUM(A.TaxableAllowance), 0) FROM AllowanceCounterInsurgency A
    WHERE A.PeriodTypeID = @PeriodTypeId AND A.AllowanceCounterInsurgencySummaryId IN (SELECT ID FROM AllowanceCounterInsurgencySummary WHERE ParentRefId = @SalaryID)
    SELECT @Taxable = @Taxable + ISNULL(SUM(A.TaxableAllowance), 0) FROM AllowanceUnderGround A
    WHERE A.PeriodTypeID = @PeriodTypeId AND A.AllowanceUnderGroundSummaryId IN (SELECT ID FROM AllowanceUnderGroundSummary WHERE ParentRefId = @SalaryID)
    SELECT @Taxable = @Taxable + ISNULL(SUM(A.TaxableAllowance), 0) FROM AllowanceHighAltitude A
    WHERE A.PeriodTypeID = @PeriodTypeId AND A.AllowanceHighAltitudeSummaryId IN (SELECT ID FROM AllowanceHighAltitudeSummary WHERE ParentRefId = @SalaryID)
    SELECT @Taxable = @Taxable + ISNULL(SUM(A.TaxableAllowance), 0) FROM AllowanceHighlyActiveArea A
    WHERE A.PeriodTypeID = @PeriodTypeId AND A.AllowanceHighlyActiveAreaSummaryId IN (SELECT ID FROM AllowanceHighlyActiveAreaSummary WHERE ParentRefId = @SalaryID)
    SELECT @Taxable = @Taxable + ISNULL(SUM(A.TaxableAllowance), 0) FROM AllowanceIslandDuty A
    WHERE A.PeriodTypeID = @PeriodTypeId AND A.AllowanceIslandDutySummaryId IN (SELECT ID FROM AllowanceIslandDutySummary WHERE ParentRefId = @SalaryID)
    SELECT @Taxable = @Taxable + ISNULL(SUM(A.TaxableAllowance), 0) FROM AllowanceDaily A
    WHERE A.PeriodTypeID = @PeriodTypeId AND A.AllowanceDailySummaryId IN (SELECT ID FROM AllowanceDailySummary WHERE ParentRefId = @SalaryID)
    SELECT @Taxable = @Taxable + ISNULL(SUM(A.TaxableAllowance), 0) FROM AllowanceBorderArea A
    WHERE A.PeriodTypeID = @PeriodTypeId AND A.AllowanceBorderAreaSummaryId IN (SELECT ID FROM AllowanceBorderAreaSummary WHERE ParentRefId = @SalaryID)
    SELECT @Taxable = @Taxable + ISNULL(SUM(A.TaxableAllowance), 0) FROM AllowanceOtherTaxableInfo A
    WHERE A.PeriodTypeID = @PeriodTypeId
      AND A.AllowanceOtherTaxableSummaryId IN (SELECT ID FROM AllowanceOtherTaxableSummary WHERE ParentRefId = @SalaryID)
    SELECT @Taxable = @Taxable + ISNULL(SUM(A.TaxableAllowance), 0) FROM AllowanceChildrenEducationInfo A
    WHERE A.PeriodTypeID = @PeriodTypeId
      AND A.AllowanceChildrenEducationId IN (SELECT C.ID FROM AllowanceChildrenEducation C
          WHERE C.AllowanceChildrenEducationSummaryId IN (SELECT ID FROM AllowanceChildrenEducationSummary WHERE ParentRefId = @SalaryID))
    SELECT @Taxable = @Taxable + ISNULL(SUM(A.TaxableAllowance), 0) FROM AllowanceChildrenHostelInfo A
    WHERE A.PeriodTypeID = @PeriodTypeId
      AND A.AllowanceChildrenHostelId IN (SELECT C.ID FROM AllowanceChildrenHostel C
          WHERE C.AllowanceChildrenHostelSummaryId IN (SELECT ID FROM AllowanceChildrenHostelSummary WHERE ParentRefId = @SalaryID))
    SELECT @Taxable AS TaxableAllowances
END
GO

CREATE PROCEDURE usp_GetSalaryData
    @Salaryid UNIQUEIDENTIFIER,
    @flag INT = 1
AS
BEGIN
    -- The salary-linked modules (computed from the salary figures) and their amounts; frmSalary2021
    -- refuses a zero salary while any of them has a Total above zero.
    SELECT 'House Rent Allowance' AS TableName, ISNULL(SUM(AllowanceReceived), 0) AS Total FROM AllowanceHouseRentSummary WHERE ParentRefId = @Salaryid
    UNION ALL
    SELECT 'Entertainment Allowance' AS TableName, ISNULL(SUM(AllowanceReceived), 0) AS Total FROM AllowanceEntertainmentSummary WHERE ParentRefId = @Salaryid
    UNION ALL
    SELECT 'Accommodation (other than hotel)' AS TableName, ISNULL(SUM(TaxablePerquisites), 0) AS Total FROM PerquisiteAccomodationOtherThanHotelSummary WHERE ParentRefId = @Salaryid
    UNION ALL
    SELECT 'Accommodation in Hotel' AS TableName, ISNULL(SUM(TaxablePerquisites), 0) AS Total FROM PerquisiteAccomodationHotelSummary WHERE ParentRefId = @Salaryid
    UNION ALL
    SELECT 'Gratuity' AS TableName, ISNULL(SUM(RetirementBenefitReceived), 0) AS Total FROM RetirementBenefitGratuitySummary WHERE ParentRefId = @Salaryid
    UNION ALL
    SELECT 'Leave Salary' AS TableName, ISNULL(SUM(RetirementBenefitReceived), 0) AS Total FROM RetirementBenefitLeaveSalarySummary WHERE ParentRefId = @Salaryid
END
GO

CREATE PROCEDURE usp_UpdateSalaryData
    @Orgid UNIQUEIDENTIFIER,
    @Salaryid UNIQUEIDENTIFIER,
    @finyear INT,
    @flag INT = 1
AS
BEGIN
    -- Carries the detailed salary computation (ScheduleSSalaryDetail, Allowance*/Perquisite*/
    -- RetirementBenefit* summaries keyed by ParentRefId = salary id) into the salary record:
    --   fld1a  salary u/s 17(1) = salary schedule + allowances received + pension/gratuity/leave/PF benefits
    --   fld1b  perquisites u/s 17(2) = taxable perquisites
    --   fld1c  profits in lieu of salary u/s 17(3) = profit-in-lieu perquisite + VRS/retrenchment compensation
    --   fld4b  entertainment allowance deduction u/s 16(ii)
    --   EmployeeAllowances: one row per section 10 exemption (texts as the return import writes them),
    --   fld2   allowances exempt u/s 10 = the sum of those rows.
    -- Each part is written only when its detail data exists (salary schedule rows, allowance,
    -- perquisite or retirement summary rows), so amounts typed on the salary screen stay otherwise.
    DECLARE @OrgText VARCHAR(50)
    DECLARE @SalText VARCHAR(50)
    DECLARE @Salary FLOAT
    DECLARE @AllowRecv FLOAT
    DECLARE @Perq FLOAT
    DECLARE @Lieu FLOAT
    DECLARE @RetSalary FLOAT
    DECLARE @Ent FLOAT
    DECLARE @Ex10_5 FLOAT
    DECLARE @Ex10_10 FLOAT
    DECLARE @Ex10_10A FLOAT
    DECLARE @Ex10_10AA FLOAT
    DECLARE @Ex10_13A FLOAT
    DECLARE @Ex10_14 FLOAT
    DECLARE @ExOther FLOAT
    DECLARE @HasSchedule INT
    DECLARE @HasAllow INT
    DECLARE @HasPerq INT
    DECLARE @HasRet INT

    SELECT @OrgText = Orgid, @SalText = Salaryid FROM EmployeePensionDetails WHERE Salaryid = @Salaryid
    SELECT @OrgText = Orgid, @SalText = Salaryid FROM EmployeesalaryDetails WHERE Salaryid = @Salaryid
    IF @SalText IS NULL
        RETURN
    SELECT @HasSchedule = COUNT(*) FROM ScheduleSSalaryDetail WHERE ScheduleSId = @Salaryid
    SELECT @HasAllow = COUNT(*) FROM AllowanceHouseRentSummary WHERE ParentRefId = @Salaryid
    SELECT @HasPerq = COUNT(*) FROM PerquisiteCarSummary WHERE ParentRefId = @Salaryid
    SELECT @HasRet = COUNT(*) FROM RetirementBenefitGratuitySummary WHERE ParentRefId = @Salaryid
    IF @HasSchedule + @HasAllow + @HasPerq + @HasRet = 0
        RETURN

    SET @Salary = 0
    SET @AllowRecv = 0
    SET @Perq = 0
    SET @Lieu = 0
    SET @RetSalary = 0
    SET @Ent = 0
    SET @Ex10_5 = 0
    SET @Ex10_10 = 0
    SET @Ex10_10A = 0
    SET @Ex10_10AA = 0
    SET @Ex10_13A = 0
    SET @Ex10_14 = 0
    SET @ExOther = 0

    SELECT @Salary = ISNULL(SUM(Total), 0) FROM ScheduleSSalaryDetail WHERE ScheduleSId = @Salaryid
    SELECT @AllowRecv = @AllowRecv + ISNULL(SUM(AllowanceReceived), 0) FROM AllowanceHouseRentSummary WHERE ParentRefId = @Salaryid
    SELECT @AllowRecv = @AllowRecv + ISNULL(SUM(AllowanceReceived), 0) FROM AllowanceOtherTaxableSummary WHERE ParentRefId = @Salaryid
    SELECT @AllowRecv = @AllowRecv + ISNULL(SUM(AllowanceReceived), 0) FROM AllowanceEntertainmentSummary WHERE ParentRefId = @Salaryid
    SELECT @AllowRecv = @AllowRecv + ISNULL(SUM(AllowanceReceived), 0) FROM AllowanceChildrenEducationSummary WHERE ParentRefId = @Salaryid
    SELECT @AllowRecv = @AllowRecv + ISNULL(SUM(AllowanceReceived), 0) FROM AllowanceChildrenHostelSummary WHERE ParentRefId = @Salaryid
    SELECT @AllowRecv = @AllowRecv + ISNULL(SUM(AllowanceReceived), 0) FROM AllowanceIslandDutySummary WHERE ParentRefId = @Salaryid
    SELECT @AllowRecv = @AllowRecv + ISNULL(SUM(AllowanceReceived), 0) FROM AllowanceBorderAreaSummary WHERE ParentRefId = @Salaryid
    SELECT @AllowRecv = @AllowRecv + ISNULL(SUM(AllowanceReceived), 0) FROM AllowanceCompensatoryFieldAreaSummary WHERE ParentRefId = @Salaryid
    SELECT @AllowRecv = @AllowRecv + ISNULL(SUM(AllowanceReceived), 0) FROM AllowanceCompensatoryModifiedFieldAreaSummary WHERE ParentRefId = @Salaryid
    SELECT @AllowRecv = @AllowRecv + ISNULL(SUM(AllowanceReceived), 0) FROM AllowanceCounterInsurgencySummary WHERE ParentRefId = @Salaryid
    SELECT @AllowRecv = @AllowRecv + ISNULL(SUM(AllowanceReceived), 0) FROM AllowanceDailySummary WHERE ParentRefId = @Salaryid
    SELECT @AllowRecv = @AllowRecv + ISNULL(SUM(AllowanceReceived), 0) FROM AllowanceTransportEmployeeSummary WHERE ParentRefId = @Salaryid
    SELECT @AllowRecv = @AllowRecv + ISNULL(SUM(AllowanceReceived), 0) FROM AllowanceHelperSummary WHERE ParentRefId = @Salaryid
    SELECT @AllowRecv = @AllowRecv + ISNULL(SUM(AllowanceReceived), 0) FROM AllowanceHighAltitudeSummary WHERE ParentRefId = @Salaryid
    SELECT @AllowRecv = @AllowRecv + ISNULL(SUM(AllowanceReceived), 0) FROM AllowanceHighlyActiveAreaSummary WHERE ParentRefId = @Salaryid
    SELECT @AllowRecv = @AllowRecv + ISNULL(SUM(AllowanceReceived), 0) FROM AllowanceHillyAreaSummary WHERE ParentRefId = @Salaryid
    SELECT @AllowRecv = @AllowRecv + ISNULL(SUM(AllowanceReceived), 0) FROM AllowanceResearchSummary WHERE ParentRefId = @Salaryid
    SELECT @AllowRecv = @AllowRecv + ISNULL(SUM(AllowanceReceived), 0) FROM AllowanceSpecialCompensatorySummary WHERE ParentRefId = @Salaryid
    SELECT @AllowRecv = @AllowRecv + ISNULL(SUM(AllowanceReceived), 0) FROM AllowanceUnderGroundSummary WHERE ParentRefId = @Salaryid
    SELECT @AllowRecv = @AllowRecv + ISNULL(SUM(AllowanceReceived), 0) FROM AllowanceUniformSummary WHERE ParentRefId = @Salaryid
    SELECT @AllowRecv = @AllowRecv + ISNULL(SUM(AllowanceReceived), 0) FROM AllowanceConveyanceSummary WHERE ParentRefId = @Salaryid
    SELECT @AllowRecv = @AllowRecv + ISNULL(SUM(AllowanceReceived), 0) FROM AllowanceTransportSummary WHERE ParentRefId = @Salaryid
    SELECT @Perq = @Perq + ISNULL(SUM(TaxablePerquisites), 0) FROM PerquisiteAccomodationOtherThanHotelSummary WHERE ParentRefId = @Salaryid
    SELECT @Perq = @Perq + ISNULL(SUM(TaxablePerquisites), 0) FROM PerquisiteClubFacilitySummary WHERE ParentRefId = @Salaryid
    SELECT @Perq = @Perq + ISNULL(SUM(TaxablePerquisites), 0) FROM PerquisiteCreditCardSummary WHERE ParentRefId = @Salaryid
    SELECT @Perq = @Perq + ISNULL(SUM(TaxablePerquisites), 0) FROM PerquisiteDomesticServantSummary WHERE ParentRefId = @Salaryid
    SELECT @Perq = @Perq + ISNULL(SUM(TaxablePerquisites), 0) FROM PerquisiteEducationSummary WHERE ParentRefId = @Salaryid
    SELECT @Perq = @Perq + ISNULL(SUM(TaxablePerquisites), 0) FROM PerquisiteFreeTransportSummary WHERE ParentRefId = @Salaryid
    SELECT @Perq = @Perq + ISNULL(SUM(TaxablePerquisites), 0) FROM PerquisiteGasWaterElectricitySummary WHERE ParentRefId = @Salaryid
    SELECT @Perq = @Perq + ISNULL(SUM(TaxablePerquisites), 0) FROM PerquisiteLeaveTravelConcessionSummary WHERE ParentRefId = @Salaryid
    SELECT @Perq = @Perq + ISNULL(SUM(TaxablePerquisites), 0) FROM PerquisiteLunchRefreshmentSummary WHERE ParentRefId = @Salaryid
    SELECT @Perq = @Perq + ISNULL(SUM(TaxablePerquisites), 0) FROM PerquisiteCarSummary WHERE ParentRefId = @Salaryid
    SELECT @Perq = @Perq + ISNULL(SUM(TaxablePerquisites), 0) FROM PerquisiteInterestFreeConcessionalLoanSummary WHERE ParentRefId = @Salaryid
    SELECT @Perq = @Perq + ISNULL(SUM(TaxablePerquisites), 0) FROM PerquisiteUseOfMovableAssetSummary WHERE ParentRefId = @Salaryid
    SELECT @Perq = @Perq + ISNULL(SUM(TaxablePerquisites), 0) FROM PerquisiteTravelTourAccomodationSummary WHERE ParentRefId = @Salaryid
    SELECT @Perq = @Perq + ISNULL(SUM(TaxablePerquisites), 0) FROM PerquisiteAutomativeConveyanceSummary WHERE ParentRefId = @Salaryid
    SELECT @Perq = @Perq + ISNULL(SUM(TaxablePerquisites), 0) FROM PerquisiteOtherSummary WHERE ParentRefId = @Salaryid
    SELECT @Perq = @Perq + ISNULL(SUM(TaxablePerquisites), 0) FROM PerquisiteEsopSummary WHERE ParentRefId = @Salaryid
    SELECT @Perq = @Perq + ISNULL(SUM(TaxablePerquisites), 0) FROM PerquisiteMedicalIndiaSummary WHERE ParentRefId = @Salaryid
    SELECT @Perq = @Perq + ISNULL(SUM(TaxablePerquisites), 0) FROM PerquisiteMedicalOutsideIndiaSummary WHERE ParentRefId = @Salaryid
    SELECT @Perq = @Perq + ISNULL(SUM(TaxablePerquisites), 0) FROM PerquisiteMovableAssetSummary WHERE ParentRefId = @Salaryid
    SELECT @Perq = @Perq + ISNULL(SUM(TaxablePerquisites), 0) FROM PerquisiteTaxOnPerquisitePaidByEmployerSummary WHERE ParentRefId = @Salaryid
    SELECT @Perq = @Perq + ISNULL(SUM(TaxablePerquisites), 0) FROM PerquisiteAccomodationHotelSummary WHERE ParentRefId = @Salaryid
    SELECT @Perq = @Perq + ISNULL(SUM(TaxablePerquisites), 0) FROM PerquisiteEmployerObligationSummary WHERE ParentRefId = @Salaryid
    SELECT @Perq = @Perq + ISNULL(SUM(TaxablePerquisites), 0) FROM PerquisiteEmployeeAssuranceSummary WHERE ParentRefId = @Salaryid
    SELECT @Perq = @Perq + ISNULL(SUM(TaxablePerquisites), 0) FROM PerquisiteGiftInKindSummary WHERE ParentRefId = @Salaryid
    SELECT @Perq = @Perq + ISNULL(SUM(TaxablePerquisites), 0) FROM PerquisiteAnnualAccretionSalarySummary WHERE ParentRefId = @Salaryid
    SELECT @Lieu = @Lieu + ISNULL(SUM(TaxablePerquisites), 0) FROM PerquisiteProfitInLieuOfSalarySummary WHERE ParentRefId = @Salaryid
    SELECT @RetSalary = @RetSalary + ISNULL(SUM(RetirementBenefitReceived), 0) FROM RetirementBenefitGratuitySummary WHERE ParentRefId = @Salaryid
    SELECT @RetSalary = @RetSalary + ISNULL(SUM(RetirementBenefitReceived), 0) FROM RetirementBenefitCommutedPensionSummary WHERE ParentRefId = @Salaryid
    SELECT @RetSalary = @RetSalary + ISNULL(SUM(RetirementBenefitReceived), 0) FROM RetirementBenefitUncommutedPensionSummary WHERE ParentRefId = @Salaryid
    SELECT @RetSalary = @RetSalary + ISNULL(SUM(RetirementBenefitReceived), 0) FROM RetirementBenefitLeaveSalarySummary WHERE ParentRefId = @Salaryid
    SELECT @RetSalary = @RetSalary + ISNULL(SUM(RetirementBenefitReceived), 0) FROM RetirementBenefitProvidentFundSummary WHERE ParentRefId = @Salaryid
    SELECT @RetSalary = @RetSalary + ISNULL(SUM(RetirementBenefitReceived), 0) FROM RetirementBenefitSuperannuationSummary WHERE ParentRefId = @Salaryid
    SELECT @Lieu = @Lieu + ISNULL(SUM(RetirementBenefitReceived), 0) FROM RetirementBenefitVoluntarySummary WHERE ParentRefId = @Salaryid
    SELECT @Lieu = @Lieu + ISNULL(SUM(RetirementBenefitReceived), 0) FROM RetirementBenefitRetrenchmentCompensionSummary WHERE ParentRefId = @Salaryid
    SELECT @Ent = ISNULL(SUM(ExemptedAllowance), 0) FROM AllowanceEntertainmentSummary WHERE ParentRefId = @Salaryid
    SELECT @Ex10_5 = ISNULL(SUM(ISNULL(ExpenseByEmployer, 0) - ISNULL(AmountReceivedFromEmployee, 0) - ISNULL(TaxablePerquisites, 0)), 0)
        FROM PerquisiteLeaveTravelConcessionSummary WHERE ParentRefId = @Salaryid
    IF @Ex10_5 < 0
        SET @Ex10_5 = 0
    SELECT @Ex10_10 = ISNULL(SUM(RetirementBenefitExempted), 0) FROM RetirementBenefitGratuitySummary WHERE ParentRefId = @Salaryid
    SELECT @Ex10_10A = ISNULL(SUM(RetirementBenefitExempted), 0) FROM RetirementBenefitCommutedPensionSummary WHERE ParentRefId = @Salaryid
    SELECT @Ex10_10AA = ISNULL(SUM(RetirementBenefitExempted), 0) FROM RetirementBenefitLeaveSalarySummary WHERE ParentRefId = @Salaryid
    SELECT @Ex10_13A = ISNULL(SUM(ExemptedAllowance), 0) FROM AllowanceHouseRentSummary WHERE ParentRefId = @Salaryid
    SELECT @Ex10_14 = @Ex10_14 + ISNULL(SUM(ExemptedAllowance), 0) FROM AllowanceOtherTaxableSummary WHERE ParentRefId = @Salaryid
    SELECT @Ex10_14 = @Ex10_14 + ISNULL(SUM(ExemptedAllowance), 0) FROM AllowanceChildrenEducationSummary WHERE ParentRefId = @Salaryid
    SELECT @Ex10_14 = @Ex10_14 + ISNULL(SUM(ExemptedAllowance), 0) FROM AllowanceChildrenHostelSummary WHERE ParentRefId = @Salaryid
    SELECT @Ex10_14 = @Ex10_14 + ISNULL(SUM(ExemptedAllowance), 0) FROM AllowanceIslandDutySummary WHERE ParentRefId = @Salaryid
    SELECT @Ex10_14 = @Ex10_14 + ISNULL(SUM(ExemptedAllowance), 0) FROM AllowanceBorderAreaSummary WHERE ParentRefId = @Salaryid
    SELECT @Ex10_14 = @Ex10_14 + ISNULL(SUM(ExemptedAllowance), 0) FROM AllowanceCompensatoryFieldAreaSummary WHERE ParentRefId = @Salaryid
    SELECT @Ex10_14 = @Ex10_14 + ISNULL(SUM(ExemptedAllowance), 0) FROM AllowanceCompensatoryModifiedFieldAreaSummary WHERE ParentRefId = @Salaryid
    SELECT @Ex10_14 = @Ex10_14 + ISNULL(SUM(ExemptedAllowance), 0) FROM AllowanceCounterInsurgencySummary WHERE ParentRefId = @Salaryid
    SELECT @Ex10_14 = @Ex10_14 + ISNULL(SUM(ExemptedAllowance), 0) FROM AllowanceDailySummary WHERE ParentRefId = @Salaryid
    SELECT @Ex10_14 = @Ex10_14 + ISNULL(SUM(ExemptedAllowance), 0) FROM AllowanceTransportEmployeeSummary WHERE ParentRefId = @Salaryid
    SELECT @Ex10_14 = @Ex10_14 + ISNULL(SUM(ExemptedAllowance), 0) FROM AllowanceHelperSummary WHERE ParentRefId = @Salaryid
    SELECT @Ex10_14 = @Ex10_14 + ISNULL(SUM(ExemptedAllowance), 0) FROM AllowanceHighAltitudeSummary WHERE ParentRefId = @Salaryid
    SELECT @Ex10_14 = @Ex10_14 + ISNULL(SUM(ExemptedAllowance), 0) FROM AllowanceHighlyActiveAreaSummary WHERE ParentRefId = @Salaryid
    SELECT @Ex10_14 = @Ex10_14 + ISNULL(SUM(ExemptedAllowance), 0) FROM AllowanceHillyAreaSummary WHERE ParentRefId = @Salaryid
    SELECT @Ex10_14 = @Ex10_14 + ISNULL(SUM(ExemptedAllowance), 0) FROM AllowanceResearchSummary WHERE ParentRefId = @Salaryid
    SELECT @Ex10_14 = @Ex10_14 + ISNULL(SUM(ExemptedAllowance), 0) FROM AllowanceSpecialCompensatorySummary WHERE ParentRefId = @Salaryid
    SELECT @Ex10_14 = @Ex10_14 + ISNULL(SUM(ExemptedAllowance), 0) FROM AllowanceUnderGroundSummary WHERE ParentRefId = @Salaryid
    SELECT @Ex10_14 = @Ex10_14 + ISNULL(SUM(ExemptedAllowance), 0) FROM AllowanceUniformSummary WHERE ParentRefId = @Salaryid
    SELECT @Ex10_14 = @Ex10_14 + ISNULL(SUM(ExemptedAllowance), 0) FROM AllowanceConveyanceSummary WHERE ParentRefId = @Salaryid
    SELECT @Ex10_14 = @Ex10_14 + ISNULL(SUM(ExemptedAllowance), 0) FROM AllowanceTransportSummary WHERE ParentRefId = @Salaryid
    SELECT @ExOther = @ExOther + ISNULL(SUM(RetirementBenefitExempted), 0) FROM RetirementBenefitUncommutedPensionSummary WHERE ParentRefId = @Salaryid
    SELECT @ExOther = @ExOther + ISNULL(SUM(RetirementBenefitExempted), 0) FROM RetirementBenefitProvidentFundSummary WHERE ParentRefId = @Salaryid
    SELECT @ExOther = @ExOther + ISNULL(SUM(RetirementBenefitExempted), 0) FROM RetirementBenefitSuperannuationSummary WHERE ParentRefId = @Salaryid
    SELECT @ExOther = @ExOther + ISNULL(SUM(RetirementBenefitExempted), 0) FROM RetirementBenefitVoluntarySummary WHERE ParentRefId = @Salaryid
    SELECT @ExOther = @ExOther + ISNULL(SUM(RetirementBenefitExempted), 0) FROM RetirementBenefitRetrenchmentCompensionSummary WHERE ParentRefId = @Salaryid

    IF @HasSchedule > 0
    BEGIN
        UPDATE EmployeesalaryDetails SET fld1a = @Salary + @AllowRecv + @RetSalary WHERE Salaryid = @Salaryid
        UPDATE EmployeePensionDetails SET fld1a = @Salary + @AllowRecv + @RetSalary WHERE Salaryid = @Salaryid
    END
    IF @HasPerq + @HasRet > 0
    BEGIN
        UPDATE EmployeesalaryDetails SET fld1b = @Perq, fld1c = @Lieu WHERE Salaryid = @Salaryid
        UPDATE EmployeePensionDetails SET fld1b = @Perq, fld1c = @Lieu WHERE Salaryid = @Salaryid
    END
    IF @HasAllow > 0
    BEGIN
        UPDATE EmployeesalaryDetails SET fld4b = @Ent WHERE Salaryid = @Salaryid
        UPDATE EmployeePensionDetails SET fld4b = @Ent WHERE Salaryid = @Salaryid
    END
    IF @HasAllow + @HasPerq + @HasRet = 0
        RETURN

    DELETE FROM EmployeeAllowances
    WHERE Salaryid = @Salaryid AND ExemptSection IN (
        'Travel concession or assistance under section 10(5)',
        'Death cum retirement gratuity under section 10(10)',
        'Commuted value of pension under section 10(10A)',
        'Cash equivalent of leave salary encashment under section 10(10AA)',
        'House rent allowance under section 10(13A)',
        'Amount of any other exemption under section 10',
        'Other special allowances under section 10(14)')
    IF @Ex10_5 > 0
        INSERT INTO EmployeeAllowances (Orgid, Salaryid, Rowid, FinYear, ExemptSection, [Section], AllDesc, AllAmt, RecordFlag)
        VALUES (@OrgText, @SalText, @SalText + '-10_5', @finyear, 'Travel concession or assistance under section 10(5)', 'Section 10(5)', 'Travel concession or assistance under section 10(5)', @Ex10_5, 'O')
    IF @Ex10_10 > 0
        INSERT INTO EmployeeAllowances (Orgid, Salaryid, Rowid, FinYear, ExemptSection, [Section], AllDesc, AllAmt, RecordFlag)
        VALUES (@OrgText, @SalText, @SalText + '-10_10', @finyear, 'Death cum retirement gratuity under section 10(10)', 'Section 10(10)', 'Death cum retirement gratuity under section 10(10)', @Ex10_10, 'O')
    IF @Ex10_10A > 0
        INSERT INTO EmployeeAllowances (Orgid, Salaryid, Rowid, FinYear, ExemptSection, [Section], AllDesc, AllAmt, RecordFlag)
        VALUES (@OrgText, @SalText, @SalText + '-10_10A', @finyear, 'Commuted value of pension under section 10(10A)', 'Section 10(10A)', 'Commuted value of pension under section 10(10A)', @Ex10_10A, 'O')
    IF @Ex10_10AA > 0
        INSERT INTO EmployeeAllowances (Orgid, Salaryid, Rowid, FinYear, ExemptSection, [Section], AllDesc, AllAmt, RecordFlag)
        VALUES (@OrgText, @SalText, @SalText + '-10_10AA', @finyear, 'Cash equivalent of leave salary encashment under section 10(10AA)', 'Section 10(10AA)', 'Cash equivalent of leave salary encashment under section 10(10AA)', @Ex10_10AA, 'O')
    IF @Ex10_13A > 0
        INSERT INTO EmployeeAllowances (Orgid, Salaryid, Rowid, FinYear, ExemptSection, [Section], AllDesc, AllAmt, RecordFlag)
        VALUES (@OrgText, @SalText, @SalText + '-10_13A', @finyear, 'House rent allowance under section 10(13A)', 'Section 10(13A)', 'House rent allowance under section 10(13A)', @Ex10_13A, 'O')
    IF @ExOther > 0
        INSERT INTO EmployeeAllowances (Orgid, Salaryid, Rowid, FinYear, ExemptSection, [Section], AllDesc, AllAmt, RecordFlag)
        VALUES (@OrgText, @SalText, @SalText + '-Other', @finyear, 'Amount of any other exemption under section 10', 'Section 10', 'Amount of any other exemption under section 10', @ExOther, 'O')
    IF @Ex10_14 > 0
        INSERT INTO EmployeeAllowances (Orgid, Salaryid, Rowid, FinYear, ExemptSection, [Section], AllDesc, AllAmt, RecordFlag)
        VALUES (@OrgText, @SalText, @SalText + '-10_14', @finyear, 'Other special allowances under section 10(14)', 'Section 10(14)', 'Other special allowances under section 10(14)', @Ex10_14, 'O')
    UPDATE EmployeesalaryDetails SET fld2 = (SELECT ISNULL(SUM(AllAmt), 0) FROM EmployeeAllowances WHERE Salaryid = @SalText) WHERE Salaryid = @Salaryid
    UPDATE EmployeePensionDetails SET fld2 = (SELECT ISNULL(SUM(AllAmt), 0) FROM EmployeeAllowances WHERE Salaryid = @SalText) WHERE Salaryid = @Salaryid
END
GO

CREATE PROCEDURE EmployeeSalaryDetail1
    @Orgid VARCHAR(50),
    @AssessmentYear INT
AS
BEGIN
    -- Salary data of a 24Q Q4 return (legacy filing path): called with the assessment year
    -- (financial year + 1). Result sets: salary rows, Chapter VI-A sums, 80CCF rows, 80CCG rows.
    DECLARE @finyear INT
    SET @finyear = @AssessmentYear - 1

    SELECT DM.PAN, DM.DeducteeCode, DM.FirstName, DM.Gender, DM.DateofBirth, ESD.Orgid, ESD.Empid, ESD.Salaryid, ESD.FinYear, ESD.fld1a, ESD.fld1b, ESD.fld1c, ESD.fld2, ESD.fld4b, ESD.fld4c, ESD.fld6, ESD.fld7, ESD.fld8, ESD.fld10, ESD.fld11, ESD.fld12, ESD.surcharge, ESD.Ecess, ESD.fld13III, ESD.fld15, ESD.fld16, ESD.fld17, ESD.SHEC, ESD.FLD16EDIT, ESD.RowNo, ESD.Allowance, ESD.CapVI, ESD.OTH, ESD.RecordFlag, ESD.Rebate87A, ESD.PrvEmpAmt, ESD.TotTaxDed, ESD.PrvTaxDed, ESD.PanFur, ESD.fld337A, ESD.HPIncome, ESD.OtherSource1922B, ESD.IsStandardDeduction, ESD.Fld388A, ESD.regime115BAC, DM.PanRefNumber AS PanRefNo, DM.DateofJoining, DM.RetirementDate, DM.RecState, 1 AS IsSalary
    FROM EmployeesalaryDetails ESD
    INNER JOIN DeducteeMaster DM ON DM.DeducteeID = ESD.Empid
    WHERE ESD.fld1a > 0 AND ESD.FinYear = @finyear AND ESD.Orgid = @Orgid
    ORDER BY DM.DeducteeCode

    SELECT COUNT(C.Rowid) AS fld339count, C.Salaryid AS Salid, SUM(C.DeductibleAmt) AS DeductibleAmtSec, C.[Section] AS Sec
    FROM EmployeeChapVIADetails C
    WHERE C.DeductibleAmt > 0
      AND C.[Description] NOT IN ('Deduction under section 80CCF', 'Deduction under section 80CCG')
      AND C.Salaryid IN (SELECT Salaryid FROM EmployeesalaryDetails WHERE FinYear = @finyear AND Orgid = @Orgid)
    GROUP BY C.Salaryid, C.[Section]

    SELECT COUNT(C.Rowid) AS fld339count, C.Salaryid AS Salid, SUM(C.DeductibleAmt) AS DeductibleAmtSec, C.[Section] AS Sec, C.[Description] AS detail
    FROM EmployeeChapVIADetails C
    WHERE C.DeductibleAmt > 0 AND C.[Description] = 'Deduction under section 80CCF'
      AND C.Salaryid IN (SELECT Salaryid FROM EmployeesalaryDetails WHERE FinYear = @finyear AND Orgid = @Orgid)
    GROUP BY C.Salaryid, C.[Section], C.[Description]

    SELECT COUNT(C.Rowid) AS fld339count, C.Salaryid AS Salid, SUM(C.DeductibleAmt) AS DeductibleAmtSec, C.[Section] AS Sec, C.[Description] AS detail
    FROM EmployeeChapVIADetails C
    WHERE C.DeductibleAmt > 0 AND C.[Description] = 'Deduction under section 80CCG'
      AND C.Salaryid IN (SELECT Salaryid FROM EmployeesalaryDetails WHERE FinYear = @finyear AND Orgid = @Orgid)
    GROUP BY C.Salaryid, C.[Section], C.[Description]
END
GO
