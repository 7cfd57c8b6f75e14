-- Schema of the eTDS2021 database (SQL Server instance ETDS2021).
-- Tables and columns the program reads and writes; column order follows the code that copies or
-- inserts by position (SELECT * INTO / INSERT ... SELECT * / INSERT ... VALUES without a column list).
-- Ids are GUID strings made by the program (Guid.NewGuid.ToString), kept as VARCHAR(50).

CREATE TABLE [DeducteeMaster] (
    [OrgID] VARCHAR(50),
    [DeducteeID] VARCHAR(50) NOT NULL,
    [DeducteeCode] INT,
    [LastName] NVARCHAR(255),
    [FirstName] NVARCHAR(255),
    [MiddleName] NVARCHAR(255),
    [FlatNo] NVARCHAR(255),
    [Premises] NVARCHAR(255),
    [Road] NVARCHAR(255),
    [Area] NVARCHAR(255),
    [city] NVARCHAR(255),
    [State] INT,
    [PinCode] INT,
    [PAN] NVARCHAR(255),
    [DateofJoining] DATETIME,
    [RetirementDate] DATETIME,
    [DateofBirth] DATETIME,
    [Gender] INT,
    [FatherName] NVARCHAR(255),
    [EmailId] NVARCHAR(255),
    [Designation] NVARCHAR(255),
    [Occupation] NVARCHAR(255),
    [RecptType] VARCHAR(50),
    [CreatedBy] NVARCHAR(100),
    [CreatedOn] DATETIME,
    [LastUpdatedBy] NVARCHAR(100),
    [LastUpdatedOn] DATETIME,
    [RecState] INT,
    [DeducteeType] INT,
    [PanRefNumber] NVARCHAR(255),
    [AutoNumber] INT,
    [RecordFlag] VARCHAR(1) DEFAULT 'O',
    [PanUpdateFlag] VARCHAR(2),
    [DNameFlag] VARCHAR(2),
    [PanvalidFlag] BIT DEFAULT 0,
    [PanCountUpdate] FLOAT DEFAULT 0,
    [FlagPanVerify] FLOAT DEFAULT 0,
    [TraceDBName] VARCHAR(180),
    [DedAddress] VARCHAR(150),
    [DedContact] VARCHAR(15),
    [DedTIN] VARCHAR(25),
    [PermanentEstablishment] VARCHAR(2),
    [IsDeducteeResident] VARCHAR(2),
    [SpeciNonSpeci] NVARCHAR(255),
    [EMPCODE] NVARCHAR(50),
    [DedISDCode] NVARCHAR(255),
    [D_EmpRefNumPPO] NVARCHAR(255),
    PRIMARY KEY ([DeducteeID])
)
GO

CREATE TABLE [EmployeesalaryDetails] (
    [Orgid] VARCHAR(50),
    [Empid] VARCHAR(50),
    [Salaryid] VARCHAR(50) NOT NULL,
    [FinYear] INT,
    [fld1a] FLOAT,
    [fld1b] FLOAT,
    [fld1c] FLOAT,
    [fld2] FLOAT,
    [fld337a] FLOAT DEFAULT 0,
    [fld4b] FLOAT,
    [fld4c] FLOAT,
    [fld6] FLOAT,
    [fld7] FLOAT,
    [fld8] FLOAT,
    [fld10] FLOAT,
    [fld11] FLOAT,
    [fld12] FLOAT,
    [surcharge] FLOAT,
    [Ecess] FLOAT,
    [fld13III] FLOAT,
    [fld15] FLOAT,
    [fld16] FLOAT,
    [fld17] FLOAT,
    [CreatedBy] NVARCHAR(100),
    [FLD16EDIT] FLOAT,
    [Allowance] FLOAT,
    [CapVI] FLOAT,
    [OTH] FLOAT,
    [PrvEmpAmt] FLOAT DEFAULT 0,
    [TotTaxDed] FLOAT DEFAULT 0,
    [PrvTaxDed] FLOAT DEFAULT 0,
    [PanFur] VARCHAR(1) DEFAULT 'N',
    [Rebate87A] FLOAT DEFAULT 0,
    [HPIncome] FLOAT DEFAULT 0,
    [OtherSource1922B] FLOAT DEFAULT 0,
    [regime115BAC] VARCHAR(10) DEFAULT 'N',
    [SHEC] FLOAT,
    [IsStandardDeduction] BIT,
    [Fld388A] FLOAT DEFAULT 0,
    [sd_Fvu_lineno] FLOAT,
    [sd_fvu_sdno] FLOAT,
    [sd_status] FLOAT,
    [sd_record_status] VARCHAR(6),
    [RecordFlag] VARCHAR(1) DEFAULT 'O',
    [PanUpdateFlag] VARCHAR(2) DEFAULT 'O',
    [PanCountUpdate] FLOAT DEFAULT 0,
    [FVUMode] VARCHAR(2) DEFAULT 'O',
    [fld6II] FLOAT DEFAULT 0,
    [RowNo] INT,
    [SalaryKey] NVARCHAR(255),
    [Createdon] DATETIME,
    [LastUpdatedby] NVARCHAR(100),
    [LastUpdatedon] DATETIME,
    [ArrearsAdvancePaid157] FLOAT DEFAULT 0,
    [AcknowledgmentForm39] NVARCHAR(255),
    PRIMARY KEY ([Salaryid])
)
GO

CREATE TABLE [DeducteeTransactions] (
    [Orgid] VARCHAR(50),
    [Transactionid] VARCHAR(50) NOT NULL,
    [Challanid] VARCHAR(50),
    [DeducteeId] VARCHAR(50),
    [SectionCode] NVARCHAR(255),
    [Finyear] INT,
    [RecState] TINYINT,
    [RecordType] TINYINT,
    [posted] NVARCHAR(255),
    [DatePosted] DATETIME,
    [Option1] NVARCHAR(255),
    [PaymentAmount] FLOAT,
    [DateTaxDeducted] DATETIME,
    [DateAmountPaid] DATETIME,
    [BookEntry] BIT,
    [SurchargeCheck] BIT,
    [TDSRateOriginal] DECIMAL(18,4),
    [SurchargeRateOriginal] DECIMAL(18,4),
    [ECRateOriginal] DECIMAL(18,4),
    [SHECRateOriginal] DECIMAL(18,4),
    [TDSRateUser] DECIMAL(18,4),
    [SurchargeRateUser] DECIMAL(18,4),
    [ECRateUser] DECIMAL(18,4),
    [SHECRateUser] DECIMAL(18,4),
    [TDSAmtOriginal] FLOAT,
    [SurchargeAmtOriginal] FLOAT,
    [ECAmtOriginal] FLOAT,
    [SHECAmtOriginal] FLOAT,
    [TotalAmtOriginal] FLOAT,
    [TDSAmtUser] FLOAT,
    [SurchargeAmtUser] FLOAT,
    [ECAmtUser] FLOAT,
    [SHECAmtUser] FLOAT,
    [TotalAmtUser] FLOAT,
    [Interest] FLOAT,
    [PaymentDesc] NVARCHAR(255),
    [FormCode] NVARCHAR(255),
    [ExpenseCapitalOutgo] FLOAT,
    [AmtTaxDeductedPresRate] FLOAT,
    [AmtTaxDeductedLessPresRate] FLOAT,
    [TotalTaxDeductedorCollected] FLOAT,
    [TotalTaxdeposited] FLOAT,
    [ReasonforNonDeduction] NVARCHAR(255),
    [TotalValueofPurchase] FLOAT,
    [FlagRevised] TINYINT,
    [Flagtype] TINYINT,
    [CreatedBy] NVARCHAR(100),
    [Createdon] DATETIME,
    [LastUpdatedBy] NVARCHAR(100),
    [LastUpdatedOn] DATETIME,
    [ReportStatus] INT,
    [Reliefreturn] INT,
    [Annuxre] NVARCHAR(255),
    [DDqtr] FLOAT,
    [DD_status_indicator] FLOAT,
    [RecordFlag] VARCHAR(1) DEFAULT 'O',
    [DTAmtFlag] VARCHAR(2) DEFAULT 'O',
    [PanUpdateFlag] VARCHAR(2) DEFAULT 'O',
    [TorgRate] FLOAT DEFAULT 0,
    [DDTypeT] FLOAT DEFAULT 0,
    [DDNameT] VARCHAR(80),
    [PanCountUpdate] FLOAT DEFAULT 0,
    [SurCheck2] BIT DEFAULT 0,
    [SurCheck3] BIT DEFAULT 0,
    [TDSAmtuserLessPres] FLOAT,
    [SurAmtuserLessPres] FLOAT,
    [EcessAmtUserLessPres] FLOAT,
    [SHECAmtUserLessPres] FLOAT,
    [TDSRateUserLessPres] DECIMAL(18,4),
    [SurRateUserLessPres] DECIMAL(18,4),
    [EcessRateUserLessPres] DECIMAL(18,4),
    [SHECRateUserLessPres] DECIMAL(18,4),
    [TDSRateOrgLessPres] DECIMAL(18,4),
    [SurRateOrgLessPres] DECIMAL(18,4),
    [EcessRateOrgLessPres] DECIMAL(18,4),
    [SHECRateOrgLessPres] DECIMAL(18,4),
    [TDSAmtOrgLessPres] FLOAT,
    [SurAmtOrgLessPres] FLOAT,
    [EcessAmtOrgLessPres] FLOAT,
    [SHECAmtOrgLessPres] FLOAT,
    [DD_Fvu_lineno] FLOAT,
    [DD_FVU_ch_sequenceno] FLOAT,
    [DD_FVU_dd_sequenceno] FLOAT,
    [DD_fvu_returnver] FLOAT,
    [BulkUpdFlag] FLOAT DEFAULT 0,
    [FVUMode] VARCHAR(2) DEFAULT 'O',
    [oldtransactionid] VARCHAR(50),
    PRIMARY KEY ([Transactionid])
)
GO

CREATE TABLE [DeducteeTransactions2013] (
    [Orgid] VARCHAR(50),
    [Transactionid] VARCHAR(50) NOT NULL,
    [Challanid] VARCHAR(50),
    [DeducteeId] VARCHAR(50),
    [SectionCode] NVARCHAR(255),
    [Finyear] INT,
    [RecState] TINYINT,
    [RecordType] TINYINT,
    [posted] NVARCHAR(255),
    [DatePosted] DATETIME,
    [Option1] NVARCHAR(255),
    [PaymentAmount] FLOAT,
    [DateTaxDeducted] DATETIME,
    [DateAmountPaid] DATETIME,
    [BookEntry] BIT,
    [SurchargeCheck] BIT,
    [TDSRateOriginal] DECIMAL(18,4),
    [SurchargeRateOriginal] DECIMAL(18,4),
    [ECRateOriginal] DECIMAL(18,4),
    [SHECRateOriginal] DECIMAL(18,4),
    [TDSRateUser] DECIMAL(18,4),
    [SurchargeRateUser] DECIMAL(18,4),
    [ECRateUser] DECIMAL(18,4),
    [SHECRateUser] DECIMAL(18,4),
    [TDSAmtOriginal] FLOAT,
    [SurchargeAmtOriginal] FLOAT,
    [ECAmtOriginal] FLOAT,
    [SHECAmtOriginal] FLOAT,
    [TotalAmtOriginal] FLOAT,
    [TDSAmtUser] FLOAT,
    [SurchargeAmtUser] FLOAT,
    [ECAmtUser] FLOAT,
    [SHECAmtUser] FLOAT,
    [TotalAmtUser] FLOAT,
    [Interest] FLOAT,
    [PaymentDesc] NVARCHAR(255),
    [FormCode] NVARCHAR(255),
    [ExpenseCapitalOutgo] FLOAT,
    [AmtTaxDeductedPresRate] FLOAT,
    [AmtTaxDeductedLessPresRate] FLOAT,
    [TotalTaxDeductedorCollected] FLOAT,
    [TotalTaxdeposited] FLOAT,
    [ReasonforNonDeduction] NVARCHAR(255),
    [TotalValueofPurchase] FLOAT,
    [FlagRevised] TINYINT,
    [Flagtype] TINYINT,
    [CreatedBy] NVARCHAR(100),
    [Createdon] DATETIME,
    [LastUpdatedBy] NVARCHAR(100),
    [LastUpdatedOn] DATETIME,
    [ReportStatus] INT,
    [Reliefreturn] INT,
    [Annuxre] NVARCHAR(255),
    [DDqtr] FLOAT,
    [DD_status_indicator] FLOAT,
    [RecordFlag] NVARCHAR(255),
    [DTAmtFlag] NVARCHAR(255),
    [PanUpdateFlag] NVARCHAR(255),
    [TorgRate] FLOAT,
    [DDTypeT] FLOAT,
    [DDNameT] NVARCHAR(255),
    [PanCountUpdate] FLOAT,
    [SurCheck2] BIT,
    [SurCheck3] BIT,
    [CertificateNo] VARCHAR(20),
    [TDSDTAARate] VARCHAR(1),
    [Natureofremittance] VARCHAR(3),
    [UNIACKNO] VARCHAR(15),
    [CountryMade] VARCHAR(3),
    [DD_Fvu_lineno] FLOAT DEFAULT 0,
    [DD_FVU_ch_sequenceno] FLOAT DEFAULT 0,
    [DD_FVU_dd_sequenceno] FLOAT DEFAULT 0,
    [BulkUpdFlag] FLOAT DEFAULT 0,
    [EmailId] VARCHAR(100),
    [DedAddress] VARCHAR(150),
    [DedContact] VARCHAR(15),
    [DedTIN] VARCHAR(25),
    [FVUMode] VARCHAR(2),
    [PermanentEstablishment] VARCHAR(2),
    [IsDeducteeResident] VARCHAR(2),
    [AmtPaidExeedOneCrore] FLOAT DEFAULT 0,
    [AmtPaidExeedTwentyLakh] FLOAT DEFAULT 0,
    [IsNotFiledThreePreceeding] VARCHAR(10) DEFAULT 'N',
    [SurCheck4] BIT DEFAULT 0,
    [SurCheck5] BIT DEFAULT 0,
    [IsTDSliable27EQ] BIT,
    [TaxCollectible206C] BIT,
    [TaxDeductible206C] BIT,
    [NonFiler206AB_CCA] BIT,
    [IsNewRegime] BIT,
    [DefaultDPNRates] INT,
    [LRSRemittance] BIT,
    [IsThreshHold] INT,
    [DownloadUrl] NVARCHAR(MAX),
    [IsGrossedUp] BIT,
    [IsTotalAmountDeposited] VARCHAR(1),
    [ActualConsoAmt] FLOAT,
    [UniqueIdForm121] NVARCHAR(255),
    PRIMARY KEY ([Transactionid])
)
GO

CREATE TABLE [HeadEntryTaxDeposit2013] (
    [Orgid] VARCHAR(50),
    [Challanid] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedOn] DATETIME,
    [LastUpdatedBy] NVARCHAR(100),
    [LastUpdatedOn] DATETIME,
    [RecState] TINYINT,
    [RecordType] TINYINT,
    [FinYear] INT,
    [ChallanMonth] INT,
    [SectionCode] NVARCHAR(255),
    [FormCode] NVARCHAR(255),
    [TaxDeductedAmount] FLOAT,
    [TaxActuallyDeposited] FLOAT,
    [IncomeTax] FLOAT,
    [Surcharge] FLOAT,
    [EducationCess] FLOAT,
    [Shec] FLOAT,
    [Interest] FLOAT,
    [Others] FLOAT,
    [Penalty] FLOAT,
    [TotalAmount] FLOAT,
    [ChallanNo] NVARCHAR(255),
    [BSRCode] NVARCHAR(255),
    [DateDeposit] DATETIME,
    [CheckEmployee] TINYINT,
    [Corrected] INT,
    [BookEntry] BIT,
    [Companyflag] INT,
    [RowNO] INT,
    [ChallanKey] NVARCHAR(255),
    [Recpt24G] NVARCHAR(255),
    [DDOSeq] NVARCHAR(255),
    [CH_Qtr] FLOAT,
    [RecordFlag] NVARCHAR(255),
    [Interest1] FLOAT,
    [Others1] FLOAT,
    [TDSFileBookEntry] NVARCHAR(255),
    [MinorHead] FLOAT DEFAULT 200,
    [ChSrno] FLOAT DEFAULT 0,
    [Fvu_lineno] FLOAT DEFAULT 0,
    [FVu_ch_sequenceno] FLOAT DEFAULT 0,
    [challan_status_indic] FLOAT DEFAULT 0,
    [FeeDep] FLOAT DEFAULT 0,
    [CHBulkUpdFlag] FLOAT DEFAULT 0,
    [ChallanStatus] NVARCHAR(255),
    [Bookentryflag] INT,
    [CHAmtFlag] NVARCHAR(255),
    PRIMARY KEY ([Challanid])
)
GO

CREATE TABLE [HeadEntryTaxDeposit] (
    [Orgid] VARCHAR(50),
    [Challanid] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedOn] DATETIME,
    [LastUpdatedBy] NVARCHAR(100),
    [LastUpdatedOn] DATETIME,
    [RecState] TINYINT,
    [RecordType] TINYINT,
    [FinYear] INT,
    [ChallanMonth] INT,
    [SectionCode] NVARCHAR(255),
    [FormCode] NVARCHAR(255),
    [TaxDeductedAmount] FLOAT,
    [TaxActuallyDeposited] FLOAT,
    [IncomeTax] FLOAT,
    [Surcharge] FLOAT,
    [EducationCess] FLOAT,
    [Shec] FLOAT,
    [Interest] FLOAT,
    [Others] FLOAT,
    [Penalty] FLOAT,
    [TotalAmount] FLOAT,
    [ChallanNo] NVARCHAR(255),
    [BSRCode] NVARCHAR(255),
    [DateDeposit] DATETIME,
    [CheckEmployee] TINYINT,
    [Corrected] INT,
    [Bookentryflag] INT,
    [Companyflag] INT,
    [RowNO] INT,
    [BookEntry] BIT,
    [ChallanKey] NVARCHAR(255),
    [Recpt24G] VARCHAR(10),
    [DDOSeq] VARCHAR(10),
    [CH_Qtr] FLOAT DEFAULT 0,
    [RecordFlag] VARCHAR(1) DEFAULT 'O',
    [CHAmtFlag] VARCHAR(2) DEFAULT 'O',
    [Interest1] FLOAT DEFAULT 0,
    [Others1] FLOAT DEFAULT 0,
    [TDSFileBookEntry] VARCHAR(1),
    [ChequeNo] NVARCHAR(255),
    [ChequeDate] DATETIME,
    [AccountNo] NVARCHAR(255),
    [BankName] NVARCHAR(255),
    [BankAddress] NVARCHAR(MAX),
    [FlagRevised] TINYINT,
    [Flagtype] TINYINT,
    [ExtraCol] VARCHAR(15),
    [Fvu_lineno] FLOAT DEFAULT 0,
    [FVu_ch_sequenceno] FLOAT DEFAULT 0,
    [Fvu_return_version] FLOAT DEFAULT 0,
    [challan_status_indic] FLOAT DEFAULT 0,
    [FeeDep] FLOAT DEFAULT 0,
    [CHBulkUpdFlag] FLOAT DEFAULT 0,
    [ChallanStatus] NVARCHAR(255),
    [OldChallanID] VARCHAR(50),
    PRIMARY KEY ([Challanid])
)
GO

CREATE TABLE [PickCode] (
    [PickItemID] VARCHAR(50),
    [PickID] VARCHAR(50),
    [PickCode] INT,
    [Text] NVARCHAR(255),
    [Order1] INT,
    [SysCode] INT,
    [ItemValue] NVARCHAR(255)
)
GO

CREATE TABLE [OrganizationMaster] (
    [OrgId] VARCHAR(50) NOT NULL,
    [OrgName] NVARCHAR(255),
    [OrgStatus] INT,
    [OrgType] NVARCHAR(255),
    [OrgHeld] INT,
    [Finyear] INT,
    [FlatNo] NVARCHAR(255),
    [Premises] NVARCHAR(255),
    [PostOffice] NVARCHAR(255),
    [Area] NVARCHAR(255),
    [City] NVARCHAR(255),
    [State] TINYINT,
    [Pincode] INT,
    [EmailId] NVARCHAR(255),
    [OrgPassword] NVARCHAR(255),
    [ArchiveOrg] INT,
    [CreatedBy] NVARCHAR(100),
    [Createdon] DATETIME,
    [LastUpdatedBy] NVARCHAR(100),
    [LastUpdatedOn] DATETIME,
    [RecState] INT,
    [MinistryName] NVARCHAR(255),
    [MinistryNameOther] NVARCHAR(255),
    [RecordFlag] VARCHAR(1) DEFAULT 'O',
    [AINCode] VARCHAR(15),
    [CountryName] NVARCHAR(100),
    [GstinNo] VARCHAR(15),
    [ResidentialStatus] BIT,
    [PAOCode] NVARCHAR(255),
    [DDOCode] NVARCHAR(255),
    [PAORegistrationNo] INT,
    [DDORegistrationNo] NVARCHAR(255),
    [CitAddrress] VARCHAR(100),
    [CitCity] VARCHAR(25),
    [CitPinCode] VARCHAR(6),
    [RoundOffSal] BIT,
    [RoundOffAnx] BIT,
    [GroupName] VARCHAR(50),
    [CSIUserName] VARCHAR(50),
    [CSIPassword] VARCHAR(50),
    [CSIRemember] BIT,
    [TracesUserName] NVARCHAR(255),
    [TracesPassword] NVARCHAR(255),
    PRIMARY KEY ([OrgId])
)
GO

CREATE TABLE [PeriodType] (
    [ID] INT NOT NULL,
    [Name] NVARCHAR(50),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [EmployeeChapVIADetails] (
    [Orgid] VARCHAR(50),
    [Salaryid] VARCHAR(50),
    [Rowid] VARCHAR(50) NOT NULL,
    [GrossAmt] FLOAT,
    [DeductibleAmt] FLOAT,
    [QualifyingAmt] FLOAT,
    [Section] NVARCHAR(255),
    [Description] NVARCHAR(MAX),
    [RecordFlag] VARCHAR(1) DEFAULT 'O',
    PRIMARY KEY ([Rowid])
)
GO

CREATE TABLE [ChallanSerial] (
    [ChallnID] VARCHAR(50) NOT NULL,
    [SerialNumber] INT,
    PRIMARY KEY ([ChallnID])
)
GO

CREATE TABLE [OrgBankDetails] (
    [Orgid] VARCHAR(50),
    [Rowid] VARCHAR(50) NOT NULL,
    [AccountNo] NVARCHAR(255),
    [BSRCode] NVARCHAR(255),
    [BankName] NVARCHAR(255),
    [BankBranch] NVARCHAR(255),
    [BankAddress] NVARCHAR(MAX),
    PRIMARY KEY ([Rowid])
)
GO

CREATE TABLE [ChallanTranSerial] (
    [ChallanID] VARCHAR(50) NOT NULL,
    [ChallanSerial] INT,
    [TransactionID] VARCHAR(50) NOT NULL,
    PRIMARY KEY ([ChallanID], [TransactionID])
)
GO

CREATE TABLE [EmployeeAllowances] (
    [Orgid] VARCHAR(50),
    [Salaryid] VARCHAR(50),
    [Rowid] VARCHAR(50) NOT NULL,
    [FinYear] INT,
    [ExemptSection] VARCHAR(200),
    [Section] VARCHAR(150),
    [AllDesc] NVARCHAR(255),
    [AllAmt] FLOAT,
    [RecordFlag] VARCHAR(1) DEFAULT 'O',
    PRIMARY KEY ([Rowid])
)
GO

CREATE TABLE [OrgTDSDetail] (
    [Orgid] VARCHAR(50) NOT NULL,
    [PAN] NVARCHAR(255),
    [TAN] NVARCHAR(255),
    [TDSCircle] NVARCHAR(255),
    [PFType] NVARCHAR(255),
    [AssessingOfficer] NVARCHAR(255),
    [AODesignation] NVARCHAR(255),
    [Status] NVARCHAR(255),
    [ChanAddResPerson] BIT,
    [ChangedAddLastRet] BIT,
    [Mob] NVARCHAR(255),
    [Fax] NVARCHAR(255),
    [Phno] NVARCHAR(255),
    [stdcode] NVARCHAR(255),
    [RecordFlag] VARCHAR(1) DEFAULT 'O',
    [TANReg] VARCHAR(15),
    [Altstdcode] VARCHAR(6),
    [AltPhno] VARCHAR(12),
    [AltEmailId] VARCHAR(150),
    PRIMARY KEY ([Orgid])
)
GO

CREATE TABLE [DeducteeMaster15GH] (
    [OrgId] VARCHAR(50),
    [DeducteeID] VARCHAR(50) NOT NULL,
    [DeducteeCode] VARCHAR(50),
    [LastName] VARCHAR(50),
    [FirstName] VARCHAR(50),
    [MiddleName] VARCHAR(50),
    [FlatNo] VARCHAR(50),
    [Premises] VARCHAR(50),
    [Road] VARCHAR(50),
    [Area] VARCHAR(50),
    [city] VARCHAR(50),
    [State] NVARCHAR(20) DEFAULT '0',
    [PinCode] NVARCHAR(8) DEFAULT '0',
    [PAN] VARCHAR(50),
    [DateofJoining] DATETIME,
    [RetirementDate] DATETIME,
    [DateofBirth] DATETIME,
    [Gender] NVARCHAR(20) DEFAULT '0',
    [FatherName] VARCHAR(100),
    [EmailId] VARCHAR(50),
    [Designation] VARCHAR(50),
    [Occupation] VARCHAR(100),
    [RecptType] VARCHAR(50) DEFAULT '0',
    [CreatedBy] VARCHAR(100),
    [CreatedOn] DATETIME,
    [LastUpdatedBy] VARCHAR(100),
    [LastUpdatedOn] DATETIME,
    [RecState] FLOAT DEFAULT 0,
    [DeducteeType] FLOAT DEFAULT 0,
    [PanRefNumber] VARCHAR(100),
    [AutoNumber] FLOAT DEFAULT 0,
    [RecordFlag] VARCHAR(50),
    [PanUpdateFlag] VARCHAR(50),
    [DNameFlag] VARCHAR(50),
    [PanvalidFlag] BIT,
    [PanCountUpdate] FLOAT DEFAULT 0,
    [FlagPanVerify] FLOAT DEFAULT 0,
    [TraceDBName] VARCHAR(50),
    [DedAddress] VARCHAR(50),
    [DedContact] VARCHAR(50),
    [DedTIN] VARCHAR(50),
    [STDCode] VARCHAR(50),
    [Telephone] VARCHAR(50),
    [MobileNo] VARCHAR(50),
    [FormType] VARCHAR(50),
    PRIMARY KEY ([DeducteeID])
)
GO

CREATE TABLE [DeducteeActive] (
    [OrgId] VARCHAR(50) NOT NULL,
    [DeduteeId] VARCHAR(50) NOT NULL,
    [DecteeCode] VARCHAR(50),
    [ActiveYear] SMALLINT NOT NULL,
    [ShowAll] SMALLINT,
    PRIMARY KEY ([OrgId], [DeduteeId], [ActiveYear])
)
GO

CREATE TABLE [EmployeeSuperAnnuationAdditionalRevised] (
    [OrgId] VARCHAR(50),
    [Salaryid] VARCHAR(50),
    [Rowid] VARCHAR(50),
    [Finyear] SMALLINT,
    [WhetherContributionsPaid] VARCHAR(10),
    [NameSuperannuationFund] VARCHAR(100),
    [Datefrom] DATETIME,
    [DateTo] DATETIME,
    [AmtPrincipalSuper] FLOAT DEFAULT 0,
    [AvgRateTaxProceedingThreeYrs] FLOAT DEFAULT 0,
    [AmtDeductionSuper] FLOAT DEFAULT 0,
    [GrossTotIncome] FLOAT DEFAULT 0
)
GO

CREATE TABLE [EmployeeHousePropertyLenderPANRevised] (
    [OrgId] VARCHAR(50),
    [Salaryid] VARCHAR(50),
    [Rowid] VARCHAR(50),
    [Finyear] SMALLINT,
    [LenderName] VARCHAR(100),
    [LenderPAN] VARCHAR(15)
)
GO

CREATE TABLE [EmployeeHRAWithLandLordPANRevised] (
    [OrgId] VARCHAR(50),
    [Salaryid] VARCHAR(50),
    [Rowid] VARCHAR(50),
    [Finyear] SMALLINT,
    [LandLordName] VARCHAR(100),
    [LandLordPAN] VARCHAR(15)
)
GO

CREATE TABLE [ScheduleSSalaryDetail] (
    [ScheduleSId] VARCHAR(50),
    [PeriodTypeID] INT,
    [BasicSalary] DECIMAL(18,2),
    [CommissionTurnoverPercentage] DECIMAL(18,4),
    [DearnessAllowanceInTerms] DECIMAL(18,2),
    [Total] DECIMAL(18,2),
    [TaxableEntAllowance] DECIMAL(18,2),
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [DearnessAllowanceNotInTerms] DECIMAL(18,2),
    [CommissionFixed] DECIMAL(18,2),
    [Bonus] DECIMAL(18,2),
    [AdvanceSalary] DECIMAL(18,2),
    [ArrearsOfSalary] DECIMAL(18,2),
    [LeaveSalaryBeforeRetirement] DECIMAL(18,2),
    [AnyOtherSalary] DECIMAL(18,2),
    [TotalRFA] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceChildrenEducation] (
    [ID] VARCHAR(50) NOT NULL,
    [AllowanceChildrenEducationSummaryId] VARCHAR(50),
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [RowId] VARCHAR(50),
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [IsAllowanceComputed] BIT,
    [AllowanceReceived] DECIMAL(18,2),
    [NumberOfChildrenTypeId] INT,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceChildrenHostel] (
    [ID] VARCHAR(50) NOT NULL,
    [AllowanceChildrenHostelSummaryId] VARCHAR(50),
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [RowId] VARCHAR(50),
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [IsAllowanceComputed] BIT,
    [AllowanceReceived] DECIMAL(18,2),
    [NumberOfChildrenTypeId] INT,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceOtherTaxable] (
    [ID] VARCHAR(50) NOT NULL,
    [AllowanceOtherTaxableSummaryId] VARCHAR(50),
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [AllowanceName] NVARCHAR(255),
    [AllowanceReceived] DECIMAL(18,2),
    [IsAllowanceComputed] BIT,
    [RangeOfAltitudeId] INT,
    [AmountSpentForAllowancePurpose] DECIMAL(18,2),
    [AreaOfPostingTypeId] INT,
    [AmountSpentByEmployer] DECIMAL(18,2),
    [FareAmountByShortestRoute] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteCar] (
    [ID] VARCHAR(50) NOT NULL,
    [PerquisiteCarSummaryId] VARCHAR(50),
    [IsCarOwnedByEmployee] BIT,
    [IsCarOwnedHiredByEmployer] BIT,
    [IsCarUsageBoth] BIT,
    [IsCarUsageOfficial] BIT,
    [IsCarUsagePrivate] BIT,
    [IsPerquisiteComputed] BIT,
    [IsRunningOrMaintenanceCostByEmployee] BIT,
    [IsRunningOrMaintenanceCostByEmployer] BIT,
    [PerquisiteName] NVARCHAR(255),
    [PerquisiteValue] DECIMAL(18,2),
    [PerquisiteCarInfoId] VARCHAR(50),
    [EmpRecoveredPerquisiteValue] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteUseOfMovableAsset] (
    [ID] VARCHAR(50) NOT NULL,
    [PerquisiteUseOfMovableAssetSummaryId] VARCHAR(50),
    [IsPerquisiteComputed] BIT,
    [PerquisiteValue] DECIMAL(18,2),
    [ActualCostOfAsset] DECIMAL(18,2),
    [AmountRecoveredFromEmployee] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [PerquisiteName] NVARCHAR(255),
    [RentPaidByEmployer] DECIMAL(18,2),
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [MovableAssetTypeId] INT,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteInterestFreeConcessionalLoan] (
    [ID] VARCHAR(50) NOT NULL,
    [PerquisiteInterestFreeConcessionalLoanSummaryId] VARCHAR(50),
    [Type] NVARCHAR(255),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [IsPerquisiteComputed] BIT,
    [PerquisiteName] NVARCHAR(255),
    [PerquisiteValue] DECIMAL(18,2),
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [OrgAuthorisedPersons] (
    [OrgId] VARCHAR(50),
    [PRId] VARCHAR(50) NOT NULL,
    [NameSignatory] NVARCHAR(255),
    [ResponPerson] NVARCHAR(255),
    [PRDesignation] NVARCHAR(255),
    [PRFlatNo] NVARCHAR(255),
    [PRPremises] NVARCHAR(255),
    [PRRoad] NVARCHAR(255),
    [PRArea] NVARCHAR(255),
    [PRCity] NVARCHAR(255),
    [PRState] TINYINT,
    [PRPin] INT,
    [PRFatherName] NVARCHAR(255),
    [PRPhone] NVARCHAR(255),
    [PRFax] NVARCHAR(255),
    [PREmail] NVARCHAR(255),
    [PRRemarks] NVARCHAR(MAX),
    [PRStdCOde] NVARCHAR(255),
    [prmobileno] VARCHAR(10),
    [extrafield] VARCHAR(100),
    [RecordFlag] VARCHAR(1) DEFAULT 'O',
    [PRAltStdCode] VARCHAR(6),
    [PRAltPhone] VARCHAR(12),
    [PRAltEmail] VARCHAR(150),
    [PRPan] VARCHAR(10),
    [CountryName] NVARCHAR(100),
    PRIMARY KEY ([PRId])
)
GO

CREATE TABLE [PerquisiteClubFacility] (
    [ID] VARCHAR(50) NOT NULL,
    [PerquisiteClubFacilitySummaryId] VARCHAR(50),
    [AmountRecoveredFromEmployee] DECIMAL(18,2),
    [AmountSpentByEmployer] DECIMAL(18,2),
    [AmountSpentForOfficialUse] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [IsPerquisiteComputed] BIT,
    [PerquisiteName] NVARCHAR(255),
    [PerquisiteValue] DECIMAL(18,2),
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteCreditCard] (
    [ID] VARCHAR(50) NOT NULL,
    [PerquisiteCreditCardSummaryId] VARCHAR(50),
    [AmountRecoveredFromEmployee] DECIMAL(18,2),
    [AmountSpentByEmployer] DECIMAL(18,2),
    [AmountSpentForOfficialUse] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [IsPerquisiteComputed] BIT,
    [PerquisiteName] NVARCHAR(255),
    [PerquisiteValue] DECIMAL(18,2),
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteDomesticServant] (
    [ID] VARCHAR(50) NOT NULL,
    [PerquisiteDomesticServantSummaryId] VARCHAR(50),
    [AmountRecovered] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [IsPerquisiteComputed] BIT,
    [PerquisiteName] NVARCHAR(255),
    [SalaryToServent] DECIMAL(18,2),
    [TaxablePerquisite] DECIMAL(18,2),
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteEducation] (
    [ID] VARCHAR(50) NOT NULL,
    [PerquisiteEducationSummaryId] VARCHAR(50),
    [AmountRecoveredFromEmployee] DECIMAL(18,2),
    [CostOfEducationOrAmountOfExpenditure] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [EducationFacilityTypeId] INT,
    [IsPerquisiteComputed] BIT,
    [PerquisiteName] NVARCHAR(255),
    [PerquisiteValue] DECIMAL(18,2),
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteFreeTransport] (
    [ID] VARCHAR(50) NOT NULL,
    [PerquisiteFreeTransportSummaryId] VARCHAR(50),
    [AmountRecovered] DECIMAL(18,2),
    [AmountSpentByEmployer] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [IsPerquisiteComputed] BIT,
    [PerquisiteName] NVARCHAR(255),
    [PerquisiteValue] DECIMAL(18,2),
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [IsRailwayOrAirlinesEmployee] BIT,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteGasWaterElectricity] (
    [ID] VARCHAR(50) NOT NULL,
    [PerquisiteGasWaterElectricitySummaryId] VARCHAR(50),
    [AmountPaidOrManufacturingCost] DECIMAL(18,2),
    [AmountRecoveredFromEmployee] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [FacilityProviderId] INT,
    [IsPerquisiteComputed] BIT,
    [PerquisiteName] NVARCHAR(255),
    [PerquisiteValue] DECIMAL(18,2),
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteLunchRefreshment] (
    [ID] VARCHAR(50) NOT NULL,
    [PerquisiteLunchRefreshmentSummaryId] VARCHAR(50),
    [AmountRecoveredFromEmployee] DECIMAL(18,2),
    [AmountSpentByEmployer] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [IsPerquisiteComputed] BIT,
    [LunchRefreshmentFacilityTypeId] INT,
    [PerquisiteName] NVARCHAR(255),
    [PerquisiteValue] DECIMAL(18,2),
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteTravelTourAccomodation] (
    [ID] VARCHAR(50) NOT NULL,
    [PerquisiteTravelTourAccomodationSummaryId] VARCHAR(50),
    [AmountRecoveredFromEmployee] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [GrossValue] DECIMAL(18,2),
    [IsPerquisiteComputed] BIT,
    [PerquisiteName] NVARCHAR(255),
    [PerquisiteValue] DECIMAL(18,2),
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteCarInfo] (
    [PerquisiteCarInfoId] VARCHAR(50),
    [PerquisiteName] NVARCHAR(255),
    [PeriodTypeId] INT,
    [IsHiredApplicable] BIT,
    [IsDriverProvided] BIT,
    [IsCarCapacityMoreThan1Pt6] BIT,
    [IsCarCapacityNotMoreThan1Pt6] BIT,
    [RunningOrMaintenanceCostByEmployee] DECIMAL(18,2),
    [RunningOrMaintenanceCostByEmployer] DECIMAL(18,2),
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [CostOfCarOrHireCharges] DECIMAL(18,2),
    [WearAndTear] DECIMAL(18,2),
    [DriverSalary] DECIMAL(18,2),
    [MaintenanceAmountEmployer] DECIMAL(18,2),
    [AmountRecoveredFromEmployee] DECIMAL(18,2),
    [ExpenditureIncurredByEmployer] DECIMAL(18,2),
    [ExpenditureForOfficialPurpose] DECIMAL(18,2),
    [PerquisiteValue] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [RetirementBenefitLeaveSalaryEntitledDetail] (
    [RetirementBenefitLeaveSalaryId] VARCHAR(50),
    [PerquisiteName] NVARCHAR(255),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [ID] VARCHAR(50) NOT NULL,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [YearsOfService] INT,
    [LeaveEntitledPerYear] INT,
    [EntitlementOfLeave] INT,
    [TotalNoOfLeave] INT,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [Employee12BADetails] (
    [OrgId] VARCHAR(50),
    [Empid] VARCHAR(50),
    [Finyear] SMALLINT,
    [SNO] SMALLINT,
    [PerquisitesName] VARCHAR(250),
    [ValueofPerq] FLOAT DEFAULT 0,
    [AmtRecovered] FLOAT DEFAULT 0,
    [AmtChargeable] FLOAT DEFAULT 0,
    [SnOrder] FLOAT DEFAULT 0
)
GO

CREATE TABLE [EmployeePensionDetails] (
    [Orgid] VARCHAR(50),
    [Empid] VARCHAR(50),
    [Salaryid] VARCHAR(50),
    [Finyear] INT,
    [fld1a] FLOAT,
    [fld1b] FLOAT,
    [fld1c] FLOAT,
    [fld2] FLOAT,
    [fld4b] FLOAT,
    [fld4c] FLOAT,
    [fld6] FLOAT,
    [fld7] FLOAT,
    [fld8] FLOAT,
    [fld10] FLOAT,
    [fld11] FLOAT,
    [fld12] FLOAT,
    [surcharge] FLOAT,
    [Ecess] FLOAT,
    [SHEC] FLOAT,
    [fld13III] FLOAT,
    [fld15] FLOAT,
    [fld16] FLOAT,
    [fld17] FLOAT,
    [fld16Edit] FLOAT,
    [CreatedBy] NVARCHAR(100),
    [CreatedOn] DATETIME,
    [LastUpdatedby] NVARCHAR(100),
    [LastUpdatedon] DATETIME,
    [RowNo] INT,
    [Rebate87A] FLOAT,
    [PrvEmpAmt] FLOAT,
    [TotTaxDed] FLOAT,
    [PrvTaxDed] FLOAT,
    [PanFur] NVARCHAR(255),
    [fld337A] FLOAT,
    [RecordFlag] NVARCHAR(255),
    [IsStandardDeduction] BIT,
    [HPIncome] FLOAT,
    [OtherSource1922B] FLOAT,
    [regime115BAC] NVARCHAR(255),
    [Pensionid] VARCHAR(50),
    [PensionKey] NVARCHAR(255),
    [sd_Fvu_lineno] FLOAT,
    [sd_fvu_sdno] FLOAT,
    [sd_status] FLOAT,
    [sd_record_status] NVARCHAR(255),
    [Allowance] FLOAT,
    [CapVI] FLOAT,
    [OTH] FLOAT,
    [PanUpdateFlag] NVARCHAR(255),
    [PanCountUpdate] FLOAT,
    [fld6II] FLOAT,
    [FVUMode] NVARCHAR(255),
    [Fld388A] FLOAT DEFAULT 0,
    [SalaryKey] NVARCHAR(255),
    [section] NVARCHAR(255)
)
GO

CREATE TABLE [PerquisiteOther] (
    [ID] VARCHAR(50) NOT NULL,
    [PerquisiteOtherSummaryId] VARCHAR(50),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [IsPerquisiteComputed] BIT,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [AmountSpentByEmployer] DECIMAL(18,2),
    [PerquisiteName] NVARCHAR(255),
    [OtherPerquisiteTypeId] INT,
    [AmountRecoveredFromEmployee] DECIMAL(18,2),
    [PerquisiteValue] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceChildrenEducationInfo] (
    [AllowanceChildrenEducationId] VARCHAR(50),
    [PeriodTypeID] INT,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [NumberOfChildrenTypeId] INT,
    [AllowanceReceived] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceChildrenHostelInfo] (
    [AllowanceChildrenHostelId] VARCHAR(50),
    [PeriodTypeID] INT,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [NumberOfChildrenTypeId] INT,
    [AllowanceReceived] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteEsop] (
    [ID] VARCHAR(50) NOT NULL,
    [PerquisiteEsopSummaryId] VARCHAR(50),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [IsPerquisiteComputed] BIT,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [NumberOfShareIssuedByEmployer] DECIMAL(18,2),
    [PerquisiteName] NVARCHAR(255),
    [PricePerShareGivenToEmployee] DECIMAL(18,2),
    [FairMarketValuePerShare] DECIMAL(18,2),
    [PerquisiteValue] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteMovableAsset] (
    [ID] VARCHAR(50) NOT NULL,
    [PerquisiteMovableAssetSummaryId] VARCHAR(50),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [IsPerquisiteComputed] BIT,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [CostOfAsset] DECIMAL(18,2),
    [NoOfYearsAssetUsed] INT,
    [DepreciatedValue] DECIMAL(18,2),
    [PerquisiteName] NVARCHAR(255),
    [MovableAssetTypeId] INT,
    [AmountRecovered] DECIMAL(18,2),
    [PerquisiteValue] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceOtherTaxableInfo] (
    [AllowanceOtherTaxableSummaryId] VARCHAR(50),
    [AllowanceName] NVARCHAR(255),
    [PeriodTypeID] INT,
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [AllowanceReceived] DECIMAL(18,2),
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteClubFacilityInfo] (
    [PerquisiteClubFacilitySummaryId] VARCHAR(50),
    [PerquisiteName] NVARCHAR(255),
    [PeriodTypeID] INT,
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [AmountSpentByEmployer] DECIMAL(18,2),
    [AmountSpentForOfficialUse] DECIMAL(18,2),
    [AmountRecoveredFromEmployee] DECIMAL(18,2),
    [PerquisiteValue] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteCreditCardInfo] (
    [PerquisiteCreditCardSummaryId] VARCHAR(50),
    [PerquisiteName] NVARCHAR(255),
    [PeriodTypeID] INT,
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [AmountSpentByEmployer] DECIMAL(18,2),
    [AmountSpentForOfficialUse] DECIMAL(18,2),
    [AmountRecoveredFromEmployee] DECIMAL(18,2),
    [PerquisiteValue] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteDomesticServantInfo] (
    [PerquisiteDomesticServantSummaryId] VARCHAR(50),
    [PerquisiteName] NVARCHAR(255),
    [PeriodTypeID] INT,
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [SalaryToServent] DECIMAL(18,2),
    [AmountRecovered] DECIMAL(18,2),
    [TaxablePerquisite] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteEducationInfo] (
    [PerquisiteEducationSummaryId] VARCHAR(50),
    [PerquisiteName] NVARCHAR(255),
    [PeriodTypeID] INT,
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [EducationFacilityTypeId] INT,
    [CostOfEducationOrAmountOfExpenditure] DECIMAL(18,2),
    [AmountRecoveredFromEmployee] DECIMAL(18,2),
    [PerquisiteValue] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteFreeTransportInfo] (
    [PerquisiteFreeTransportSummaryId] VARCHAR(50),
    [PerquisiteName] NVARCHAR(255),
    [PeriodTypeID] INT,
    [IsRailwayOrAirlinesEmployee] BIT,
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [AmountSpentByEmployer] DECIMAL(18,2),
    [AmountRecovered] DECIMAL(18,2),
    [TaxablePerquisite] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteGasWaterElectricityInfo] (
    [PerquisiteGasWaterElectricitySummaryId] VARCHAR(50),
    [PerquisiteName] NVARCHAR(255),
    [PeriodTypeID] INT,
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [FacilityProviderId] INT,
    [AmountPaidOrManufacturingCost] DECIMAL(18,2),
    [AmountRecoveredFromEmployee] DECIMAL(18,2),
    [PerquisiteValue] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteLunchRefreshmentInfo] (
    [PerquisiteLunchRefreshmentSummaryId] VARCHAR(50),
    [PerquisiteName] NVARCHAR(255),
    [PeriodTypeID] INT,
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [LunchRefreshmentFacilityTypeId] INT,
    [AmountSpentByEmployer] DECIMAL(18,2),
    [AmountRecoveredFromEmployee] DECIMAL(18,2),
    [PerquisiteValue] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteTravelTourAccomodationInfo] (
    [PerquisiteTravelTourAccomodationSummaryId] VARCHAR(50),
    [PerquisiteName] NVARCHAR(255),
    [PeriodTypeID] INT,
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [GrossValue] DECIMAL(18,2),
    [AmountRecoveredFromEmployee] DECIMAL(18,2),
    [PerquisiteValue] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PreviousTokenNo] (
    [OrgId] VARCHAR(50),
    [TokenNo] VARCHAR(15),
    [FormCode] VARCHAR(4),
    [SelFlag] VARCHAR(1) DEFAULT 'N',
    [Finyear] SMALLINT,
    [Quarter] VARCHAR(2),
    [ID] INT IDENTITY(1,1) NOT NULL,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteInterestFreeConcessionalLoanInfo] (
    [PerquisiteInterestFreeConcessionalLoanSummaryId] VARCHAR(50),
    [PerquisiteName] NVARCHAR(255),
    [PeriodTypeID] INT,
    [IsMedicalLoanChecked] BIT,
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [InterestRateSbi] DECIMAL(18,4),
    [InterestRateEmployee] DECIMAL(18,4),
    [MaxMonthlyOutstanding] DECIMAL(18,2),
    [MonthlyInterest] DECIMAL(18,2),
    [InterestRecovered] DECIMAL(18,2),
    [PerquisiteValue] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteUseOfMovableAssetInfo] (
    [PerquisiteUseOfMovableAssetSummaryId] VARCHAR(50),
    [PerquisiteName] NVARCHAR(255),
    [PeriodTypeID] INT,
    [IsAssetUsedInMonth] BIT,
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [MovableAssetTypeId] INT,
    [RentPaidByEmployer] DECIMAL(18,2),
    [AmountRecoveredFromEmployee] DECIMAL(18,2),
    [PerquisiteValue] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceHouseRentSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [AllowanceReceived] DECIMAL(18,2),
    [IsAllowanceComputed] BIT,
    [IsAuto] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [FDInterestUserData] (
    [ItemID] VARCHAR(50) NOT NULL,
    [DeducteeID] VARCHAR(50),
    [GLHeadID] NVARCHAR(20),
    [CustomerNum] VARCHAR(100),
    [Name] VARCHAR(100),
    [PAN] VARCHAR(15),
    [EffectiveDate] DATETIME,
    [FDPeriod] NVARCHAR(10),
    [MaturityDate] DATETIME,
    [Address] VARCHAR(150),
    [ROI] VARCHAR(5),
    [FDAmount] NVARCHAR(20),
    [MaturityValue] NVARCHAR(20),
    [EmailID] VARCHAR(150),
    [ModOfInterest] VARCHAR(50),
    [InterestPayablePeriod] NVARCHAR(20),
    [InterestPaid] NVARCHAR(20),
    [Status] VARCHAR(50),
    [IsTDSApplicable] SMALLINT,
    [IsResident] SMALLINT,
    [ChallanAttachedID] VARCHAR(50),
    [RecptType] NVARCHAR(20),
    [OrgID] VARCHAR(50),
    [CreatedBy] VARCHAR(50),
    [CreatedDate] DATETIME,
    [UpdatedBy] VARCHAR(50),
    [UpdatedDate] DATETIME,
    [IsSeniorCitizen] SMALLINT,
    [FDRNum] VARCHAR(125),
    PRIMARY KEY ([ItemID])
)
GO

CREATE TABLE [UserMaster] (
    [UserID] VARCHAR(50) NOT NULL,
    [LoginID] VARCHAR(50),
    [LGPassword] NVARCHAR(255),
    [AccessLevel] TINYINT,
    [QuestIndex] FLOAT DEFAULT -1,
    [QuestAns] VARCHAR(50),
    PRIMARY KEY ([UserID])
)
GO

CREATE TABLE [UserLoginChk] (
    [ID] INT IDENTITY(1,1) NOT NULL,
    [UsrName] VARCHAR(75),
    [pwd] VARCHAR(25),
    [LoginTime] VARCHAR(50),
    [ServerName] VARCHAR(100),
    [loggedIn] BIT,
    [fileOpened] VARCHAR(255),
    [ClientHostName] VARCHAR(255),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceHouseRent] (
    [AllowanceHouseRentSummaryId] VARCHAR(50),
    [PeriodTypeID] INT,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [BasicSalary] DECIMAL(18,2),
    [CommissionAsFixedPercentageOfTurnOver] DECIMAL(18,4),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [DearnessAllowance] DECIMAL(18,2),
    [HraReceived] DECIMAL(18,2),
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [ID] VARCHAR(50) NOT NULL,
    [CityTypeId] INT,
    [RentPaid] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceOtherTaxableSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [AllowanceReceived] DECIMAL(18,2),
    [IsAllowanceComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [RetirementBenefitLeaveSalary] (
    [ID] VARCHAR(50) NOT NULL,
    [ParentRefId] VARCHAR(50),
    [IsLeaveDuringServicePeriodComputed] BIT,
    [LeaveDuringServicePeriod] DECIMAL(18,2),
    [IsLast10MonthTotalSalaryAutoEntry] BIT,
    [IsLast10MonthTotalSalaryComputed] BIT,
    [Last10MonthTotalSalary] DECIMAL(18,2),
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [IsComputed] BIT,
    [IsServiceLengthComputed] BIT,
    [TotalLeaveSalary] DECIMAL(18,2),
    [ExemptedLeaveSalary] DECIMAL(18,2),
    [CurrentYearLeaveSalary] DECIMAL(18,2),
    [JoiningDate] DATETIME,
    [RetirementDate] DATETIME,
    [ServiceLengthYear] INT,
    [LeaveAvailedOrEncashmentDuringServicePeriod] DECIMAL(18,2),
    [ExemptionClaimed] DECIMAL(18,2),
    [LeaveSalaryAtRetirementTime] DECIMAL(18,2),
    [TaxableBenefit] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [Employee12BAOthersBenefit] (
    [OrgId] VARCHAR(50),
    [Empid] VARCHAR(50),
    [Finyear] SMALLINT,
    [PerquisitesName] VARCHAR(250),
    [ValueofPerq] FLOAT DEFAULT 0,
    [AmtRecovered] FLOAT DEFAULT 0,
    [AmtChargeable] FLOAT DEFAULT 0,
    [SnOrder] FLOAT DEFAULT 0
)
GO

CREATE TABLE [OrgSeriesDetail] (
    [OrgId] VARCHAR(50),
    [SeriesID] VARCHAR(50) NOT NULL,
    [Series16] NVARCHAR(255),
    [Printed16] INT,
    [Series16A] NVARCHAR(255),
    [Printed16A] INT,
    PRIMARY KEY ([SeriesID])
)
GO

CREATE TABLE [AllowanceEntertainmentSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [AllowanceReceived] DECIMAL(18,2),
    [IsAuto] BIT,
    [IsAllowanceComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceChildrenEducationSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [AllowanceReceived] DECIMAL(18,2),
    [IsAllowanceComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceChildrenHostelSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [AllowanceReceived] DECIMAL(18,2),
    [IsAllowanceComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [GroupMaster] (
    [ID] VARCHAR(5) NOT NULL,
    [Name] VARCHAR(50),
    [Category] VARCHAR(50),
    [Remarks] VARCHAR(250),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [TDSRevisedDataFile] (
    [Orgid] VARCHAR(50),
    [OrgName] VARCHAR(75),
    [FinYear] INT,
    [Quarter] VARCHAR(50),
    [FormCode] VARCHAR(4),
    [TanNo] VARCHAR(12),
    [TdsFlagRevised] BIT DEFAULT 0,
    [RegularAcknowNo] VARCHAR(50),
    [PreviousAcknowNO] VARCHAR(50),
    [OrgDate] DATETIME,
    [PrevDate] DATETIME
)
GO

CREATE TABLE [NewSections2025] (
    [Sec2025] NVARCHAR(255),
    [SecCode] NVARCHAR(255),
    [Sl No] NVARCHAR(255),
    [Nature] NVARCHAR(MAX),
    [Sec1961] NVARCHAR(255),
    [Para] NVARCHAR(255),
    [Form] NVARCHAR(10)
)
GO

CREATE TABLE [PerquisiteAccomodationOtherThanHotelSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [TaxablePerquisites] DECIMAL(18,2),
    [InnerValOfPerqsite] DECIMAL(18,2),
    [InnerWhetherAccomPY] DECIMAL(18,2),
    [InnerFinYear] DECIMAL(18,2),
    [InnerIndxedValPerqFY] DECIMAL(18,2),
    [InnerValFirstFY] DECIMAL(18,2),
    [IsPerquisiteComputed] BIT,
    [IsYearly] BIT,
    [CostOfInflation] DECIMAL(18,2),
    [AmountReceivedFromEmployee] DECIMAL(18,2),
    [ExpenseByEmployer] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [EmployeeSuperAnnuationAdditional] (
    [OrgId] VARCHAR(50),
    [Salaryid] VARCHAR(50),
    [Rowid] VARCHAR(50),
    [Finyear] SMALLINT,
    [WhetherContributionsPaid] VARCHAR(10),
    [NameSuperannuationFund] VARCHAR(100),
    [Datefrom] DATETIME,
    [DateTo] DATETIME,
    [AmtPrincipalSuper] FLOAT DEFAULT 0,
    [AvgRateTaxProceedingThreeYrs] FLOAT DEFAULT 0,
    [AmtDeductionSuper] FLOAT DEFAULT 0,
    [GrossTotIncome] FLOAT DEFAULT 0
)
GO

CREATE TABLE [EmployeeHRAWithLandLordPAN] (
    [OrgId] VARCHAR(50),
    [Salaryid] VARCHAR(50),
    [Rowid] VARCHAR(50),
    [Finyear] SMALLINT,
    [LandLordName] VARCHAR(100),
    [LandLordPAN] VARCHAR(15)
)
GO

CREATE TABLE [EmployeeHousePropertyLenderPAN] (
    [OrgId] VARCHAR(50),
    [Salaryid] VARCHAR(50),
    [Rowid] VARCHAR(50),
    [Finyear] SMALLINT,
    [LenderName] VARCHAR(100),
    [LenderPAN] VARCHAR(15)
)
GO

CREATE TABLE [TableForm15GH] (
    [OrgId] VARCHAR(50),
    [DeducteeID] VARCHAR(50),
    [DeducteeCode] VARCHAR(50),
    [UIDNumber] VARCHAR(50),
    [WhetherIncomeTax] FLOAT DEFAULT 0,
    [FinYear] SMALLINT,
    [EstIncome] FLOAT DEFAULT 0,
    [EstTotalIncome] FLOAT DEFAULT 0,
    [TotalForm15G] SMALLINT,
    [AggregateAmt15G] FLOAT DEFAULT 0,
    [DeclarationDate] DATETIME,
    [AmtIncomePaid] FLOAT DEFAULT 0,
    [IncomePaidDate] DATETIME,
    [Quarter] VARCHAR(10),
    [FormType] VARCHAR(15),
    [RecordType] VARCHAR(20),
    [CorrectionType] VARCHAR(20),
    [Ifyeslatestassessmentyear] VARCHAR(8)
)
GO

CREATE TABLE [RetirementBenefitLeaveSalarySummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsComputed] BIT,
    [RetirementBenefitExempted] DECIMAL(18,2),
    [RetirementBenefitReceived] DECIMAL(18,2),
    [RetirementBenefitTaxable] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [Employee12BAOthers] (
    [OrgId] VARCHAR(50),
    [Empid] VARCHAR(50),
    [Finyear] SMALLINT,
    [TaxPaidEmployer] FLOAT DEFAULT 0,
    [DateofPayGov] DATETIME,
    [EmployerCompany] SMALLINT
)
GO

CREATE TABLE [IncomeDetailsForm15GH] (
    [OrgId] VARCHAR(50),
    [DeducteeID] VARCHAR(50),
    [DeducteeCode] VARCHAR(50),
    [FinYear] SMALLINT,
    [IDNumberOrAccountNo] VARCHAR(125),
    [NatureOfIncome] VARCHAR(150),
    [SectionUnderTaxDeduductible] VARCHAR(10),
    [AmtIncomePaid] FLOAT DEFAULT 0,
    [Quarter] VARCHAR(10),
    [FormType] VARCHAR(15),
    [RecordType] VARCHAR(20),
    [CorrectionType] VARCHAR(20),
    [UIDNumber] VARCHAR(50)
)
GO

CREATE TABLE [UserRegistrationInfo] (
    [CDKey] VARCHAR(50),
    [SerialKey] VARCHAR(150),
    [ActKey] VARCHAR(150),
    [EMail] VARCHAR(225),
    [Salutation] VARCHAR(50),
    [FName] VARCHAR(225),
    [LName] VARCHAR(225),
    [Designation] VARCHAR(125),
    [CompName] VARCHAR(225),
    [flat] VARCHAR(225),
    [street] VARCHAR(225),
    [landmark] VARCHAR(225),
    [area] VARCHAR(225),
    [City] VARCHAR(125),
    [State] VARCHAR(125),
    [PinCode] VARCHAR(6),
    [Country] VARCHAR(125),
    [STDCode] VARCHAR(6),
    [ISDCode] VARCHAR(6),
    [busphone] VARCHAR(25),
    [mobphone] VARCHAR(25),
    [Fax] VARCHAR(25),
    [aniversary] DATETIME,
    [birth] DATETIME,
    [produp] BIT
)
GO

CREATE TABLE [etdsLiveUpdate] (
    [LiveUpdateNo] INT,
    [Description] NVARCHAR(MAX),
    [DateOfLiveUpdate] DATETIME
)
GO

CREATE TABLE [AllowanceIslandDutySummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [AllowanceReceived] DECIMAL(18,2),
    [IsAllowanceComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceBorderAreaSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [AllowanceReceived] DECIMAL(18,2),
    [IsAllowanceComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteClubFacilitySummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsPerquisiteComputed] BIT,
    [IsYearly] BIT,
    [TaxablePerquisites] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [ExpenseByEmployer] DECIMAL(18,2),
    [AmountReceivedFromEmployee] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceCompensatoryFieldAreaSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [AllowanceReceived] DECIMAL(18,2),
    [IsAllowanceComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceCompensatoryModifiedFieldAreaSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [AllowanceReceived] DECIMAL(18,2),
    [IsAllowanceComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceCounterInsurgencySummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [AllowanceReceived] DECIMAL(18,2),
    [IsAllowanceComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteCreditCardSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsPerquisiteComputed] BIT,
    [IsYearly] BIT,
    [TaxablePerquisites] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [ExpenseByEmployer] DECIMAL(18,2),
    [AmountReceivedFromEmployee] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceDailySummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [AllowanceReceived] DECIMAL(18,2),
    [IsAllowanceComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteDomesticServantSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsPerquisiteComputed] BIT,
    [IsYearly] BIT,
    [TaxablePerquisites] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [ExpenseByEmployer] DECIMAL(18,2),
    [AmountReceivedFromEmployee] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceTransportEmployeeSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [AllowanceReceived] DECIMAL(18,2),
    [IsAllowanceComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteEducationSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsPerquisiteComputed] BIT,
    [IsYearly] BIT,
    [TaxablePerquisites] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [ExpenseByEmployer] DECIMAL(18,2),
    [AmountReceivedFromEmployee] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteFreeTransportSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsPerquisiteComputed] BIT,
    [IsYearly] BIT,
    [TaxablePerquisites] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [ExpenseByEmployer] DECIMAL(18,2),
    [AmountReceivedFromEmployee] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteGasWaterElectricitySummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsPerquisiteComputed] BIT,
    [IsYearly] BIT,
    [TaxablePerquisites] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [ExpenseByEmployer] DECIMAL(18,2),
    [AmountReceivedFromEmployee] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceHelperSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [AllowanceReceived] DECIMAL(18,2),
    [IsAllowanceComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceHighAltitudeSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [AllowanceReceived] DECIMAL(18,2),
    [IsAllowanceComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceHighlyActiveAreaSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [AllowanceReceived] DECIMAL(18,2),
    [IsAllowanceComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceHillyAreaSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [AllowanceReceived] DECIMAL(18,2),
    [IsAllowanceComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteLeaveTravelConcessionSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [TaxablePerquisites] DECIMAL(18,2),
    [IsPerquisiteComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [ExpenseByEmployer] DECIMAL(18,2),
    [AmountReceivedFromEmployee] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteLunchRefreshmentSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsPerquisiteComputed] BIT,
    [IsYearly] BIT,
    [TaxablePerquisites] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [ExpenseByEmployer] DECIMAL(18,2),
    [AmountReceivedFromEmployee] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteCarSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsPerquisiteComputed] BIT,
    [IsYearly] BIT,
    [TaxablePerquisites] DECIMAL(18,2),
    [AmountReceivedFromEmployee] DECIMAL(18,2),
    [ExpenseByEmployer] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceResearchSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [AllowanceReceived] DECIMAL(18,2),
    [IsAllowanceComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteInterestFreeConcessionalLoanSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsPerquisiteComputed] BIT,
    [IsYearly] BIT,
    [TaxablePerquisites] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [ExpenseByEmployer] DECIMAL(18,2),
    [AmountReceivedFromEmployee] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteUseOfMovableAssetSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsPerquisiteComputed] BIT,
    [IsYearly] BIT,
    [TaxablePerquisites] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [ExpenseByEmployer] DECIMAL(18,2),
    [AmountReceivedFromEmployee] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteTravelTourAccomodationSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsPerquisiteComputed] BIT,
    [IsYearly] BIT,
    [TaxablePerquisites] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [ExpenseByEmployer] DECIMAL(18,2),
    [AmountReceivedFromEmployee] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceSpecialCompensatorySummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [AllowanceReceived] DECIMAL(18,2),
    [IsAllowanceComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceUnderGroundSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [AllowanceReceived] DECIMAL(18,2),
    [IsAllowanceComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceUniformSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [AllowanceReceived] DECIMAL(18,2),
    [IsAllowanceComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [RetirementBenefitGratuity] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsLast10MonthAvgSalaryAutoEntry] BIT,
    [IsLast10MonthAvgSalaryComputed] BIT,
    [Last10MonthAvgSalary] DECIMAL(18,2),
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [IsComputed] BIT,
    [IsCoveredUnderPaymentOfGratuityAct1972] BIT,
    [IsLastDrawnSalaryComputed] BIT,
    [IsSeasonalEstablishment] BIT,
    [IsServiceLengthComputed] BIT,
    [IsWagesBasedOnPieceRate] BIT,
    [GratuityReceived] DECIMAL(18,2),
    [GratuityExempted] DECIMAL(18,2),
    [JoiningDate] DATETIME,
    [RetirementDate] DATETIME,
    [ServiceLengthYear] INT,
    [ServiceLengthMonth] INT,
    [ServiceLengthDays] INT,
    [LastDrawnSalary] DECIMAL(18,2),
    [LastDrawnSalaryDetailWage] DECIMAL(18,2),
    [ExemptionClaimed] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [FDIChallanAnnexureDetails] (
    [ChallanAttachedID] VARCHAR(50),
    [ChallanID] VARCHAR(50),
    [TransactionID] VARCHAR(50),
    [OrgID] VARCHAR(50),
    [FinYear] SMALLINT,
    [Quarter] VARCHAR(10)
)
GO

CREATE TABLE [temp_16A] (
    [OrgId] VARCHAR(50),
    [AuthOrgId] VARCHAR(50),
    [DeducteeId] VARCHAR(50),
    [Finyear] DECIMAL(18,2),
    [month] DECIMAL(18,2),
    [SectionCode] VARCHAR(20),
    [FormCode] VARCHAR(20),
    [Section_Text] VARCHAR(150),
    [TotalPaid] DECIMAL(18,2),
    [Series] VARCHAR(50),
    [AmtinWords] VARCHAR(250),
    [option1] VARCHAR(25)
)
GO

CREATE TABLE [TempChlSrl] (
    [ChlID] VARCHAR(50)
)
GO

CREATE TABLE [RetirementBenefitGratuitySummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsComputed] BIT,
    [RetirementBenefitExempted] DECIMAL(18,2),
    [RetirementBenefitReceived] DECIMAL(18,2),
    [RetirementBenefitTaxable] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [Main16A] (
    [TID] VARCHAR(200),
    [name] VARCHAR(200),
    [address] VARCHAR(200),
    [tdscircle] VARCHAR(200),
    [namedeductee] VARCHAR(200),
    [addressdeductee] VARCHAR(200),
    [tax_acnumber] VARCHAR(50),
    [nature] VARCHAR(200),
    [panpayee] VARCHAR(50),
    [pan_deductee] VARCHAR(50),
    [startdate] VARCHAR(50),
    [enddate] VARCHAR(50),
    [fullname] VARCHAR(200),
    [designation] VARCHAR(200),
    [Q1AcknowledgementNo] VARCHAR(100),
    [Q2AcknowledgementNo] VARCHAR(100),
    [Q3AcknowledgementNo] VARCHAR(100),
    [Q4AcknowledgementNo] VARCHAR(100),
    [cdate] VARCHAR(50),
    [place] VARCHAR(50),
    [AmtinWords] VARCHAR(250),
    [OrgID] VARCHAR(100),
    [DeducteeID] VARCHAR(100),
    [FinYear] VARCHAR(4),
    [SectionCode] VARCHAR(6),
    [TotalDeposit] INT,
    [ptid] VARCHAR(200),
    [formcode] VARCHAR(6)
)
GO

CREATE TABLE [AllowanceEntertainment] (
    [ID] VARCHAR(50) NOT NULL,
    [AllowanceEntertainmentSummaryId] VARCHAR(50),
    [PeriodTypeId] INT,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [AllowanceReceived] DECIMAL(18,2),
    [BasicSalary] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [TranIDTable] (
    [TID] VARCHAR(50)
)
GO

CREATE TABLE [Feedback] (
    [CdKeyNo] NVARCHAR(255),
    [MachineID] VARCHAR(50),
    [Name] NVARCHAR(255),
    [FeedbackID] VARCHAR(50),
    [FeedbackParentId] VARCHAR(50),
    [ReadStatus] BIT,
    [Subject] NVARCHAR(255),
    [MESSAGE] NVARCHAR(MAX),
    [DateSent] DATETIME,
    [Type] NVARCHAR(255),
    [Status] NVARCHAR(255),
    [RepliedOn] DATETIME,
    [ReferenceNo] NVARCHAR(255),
    [CatId] VARCHAR(50),
    [SrNo] INT,
    [CreateDate] DATETIME,
    [CreatedBy] NVARCHAR(100),
    [UpdateDate] DATETIME,
    [UpdatedBy] NVARCHAR(100)
)
GO

CREATE TABLE [PerquisiteAccomodationOtherThanHotel] (
    [PeriodTypeID] INT,
    [PerquisiteAccomodationOtherThanHotelSummaryId] VARCHAR(50),
    [PerquisiteValue] DECIMAL(18,2),
    [IsAccomodationOwnedByEmployer] BIT,
    [IsAccomodationFurnished] BIT,
    [IsRFAAuto] BIT,
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [CityPopulationId] INT,
    [Salary] DECIMAL(18,2),
    [RentOfAccomodationOrLicenceFee] DECIMAL(18,2),
    [CostOfFurniture] DECIMAL(18,2),
    [HireChargeOfFurniture] DECIMAL(18,2),
    [AmountRecovered] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteAutomativeConveyanceSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsPerquisiteComputed] BIT,
    [TaxablePerquisites] DECIMAL(18,2),
    [AmountReceivedFromEmployee] DECIMAL(18,2),
    [ExpenseByEmployer] DECIMAL(18,2),
    [IsYearly] BIT,
    [IsOfficial] BIT,
    [IsOfficialAndPrivate] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AcknowledgementMaster15GH] (
    [RowID] VARCHAR(50) NOT NULL,
    [OrgId] VARCHAR(50),
    [FinYear] SMALLINT,
    [FormCode] VARCHAR(50),
    [Acknowledgement1] VARCHAR(20),
    [Acknowledgement2] VARCHAR(20),
    [Acknowledgement3] VARCHAR(20),
    [Acknowledgement4] VARCHAR(20),
    PRIMARY KEY ([RowID])
)
GO

CREATE TABLE [BankMaster] (
    [BSRID] VARCHAR(50),
    [BSRCode] NVARCHAR(255),
    [BankName] NVARCHAR(255),
    [BankBranch] NVARCHAR(255),
    [BankAddress] NVARCHAR(MAX)
)
GO

CREATE TABLE [PerquisiteOtherSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsPerquisiteComputed] BIT,
    [IsYearly] BIT,
    [TaxablePerquisites] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [ExpenseByEmployer] DECIMAL(18,2),
    [AmountReceivedFromEmployee] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteAutomativeConveyance] (
    [PerquisiteAutomativeConveyanceSummaryId] VARCHAR(50),
    [PeriodTypeID] INT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [ID] VARCHAR(50) NOT NULL,
    [IsPerquisiteComputed] BIT,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [ExpenditureIncurredByEmployer] DECIMAL(18,2),
    [ExpenditureForOfficialPurpose] DECIMAL(18,2),
    [AmountRecoveredFromEmployee] DECIMAL(18,2),
    [PerquisiteValue] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteEsopSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsPerquisiteComputed] BIT,
    [IsYearly] BIT,
    [TaxablePerquisites] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [ExpenseByEmployer] DECIMAL(18,2),
    [AmountReceivedFromEmployee] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteMedicalIndiaSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsPerquisiteComputed] BIT,
    [IsYearly] BIT,
    [TaxablePerquisites] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [ExpenseByEmployer] DECIMAL(18,2),
    [AmountReceivedFromEmployee] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteMedicalOutsideIndiaSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsPerquisiteComputed] BIT,
    [IsYearly] BIT,
    [TaxablePerquisites] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [ExpenseByEmployer] DECIMAL(18,2),
    [AmountReceivedFromEmployee] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteMovableAssetSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsPerquisiteComputed] BIT,
    [IsYearly] BIT,
    [TaxablePerquisites] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [ExpenseByEmployer] DECIMAL(18,2),
    [AmountReceivedFromEmployee] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteTaxOnPerquisitePaidByEmployerSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsPerquisiteComputed] BIT,
    [IsYearly] BIT,
    [TaxablePerquisites] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [ExpenseByEmployer] DECIMAL(18,2),
    [AmountReceivedFromEmployee] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [RetirementBenefitUncommutedPensionSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsComputed] BIT,
    [IsYearly] BIT,
    [RetirementBenefitExempted] DECIMAL(18,2),
    [RetirementBenefitReceived] DECIMAL(18,2),
    [RetirementBenefitTaxable] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [RetirementBenefitCommutedPensionSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsComputed] BIT,
    [RetirementBenefitExempted] DECIMAL(18,2),
    [RetirementBenefitReceived] DECIMAL(18,2),
    [RetirementBenefitTaxable] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [RetirementBenefitVoluntarySummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsComputed] BIT,
    [RetirementBenefitExempted] DECIMAL(18,2),
    [RetirementBenefitReceived] DECIMAL(18,2),
    [RetirementBenefitTaxable] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [RetirementBenefitRetrenchmentCompensionSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsComputed] BIT,
    [RetirementBenefitExempted] DECIMAL(18,2),
    [RetirementBenefitReceived] DECIMAL(18,2),
    [RetirementBenefitTaxable] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [RetirementBenefitProvidentFundSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsComputed] BIT,
    [RetirementBenefitExempted] DECIMAL(18,2),
    [RetirementBenefitReceived] DECIMAL(18,2),
    [RetirementBenefitTaxable] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceSpecialCompensatory] (
    [PeriodTypeID] INT,
    [AllowanceSpecialCompensatorySummaryId] VARCHAR(50),
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [ID] VARCHAR(50) NOT NULL,
    [IsEmployeePostedInTribalOrScheduleArea] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [AllowanceReceived] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [BaseVersion] (
    [BaseVersion] INT,
    [Desc] NVARCHAR(255),
    [CurVer] INT
)
GO

CREATE TABLE [AllowanceIslandDuty] (
    [AllowanceIslandDutySummaryId] VARCHAR(50),
    [PeriodTypeID] INT,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [AllowanceReceived] DECIMAL(18,2),
    [RangeOfAltitudeId] INT,
    [ID] VARCHAR(50) NOT NULL,
    [AmountSpentForAllowancePurpose] DECIMAL(18,2),
    [AreaOfPostingTypeId] INT,
    [AmountSpentByEmployer] DECIMAL(18,2),
    [FareAmountByShortestRoute] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceBorderArea] (
    [AllowanceBorderAreaSummaryId] VARCHAR(50),
    [PeriodTypeID] INT,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [IsYearly] BIT,
    [AllowanceReceived] DECIMAL(18,2),
    [AreaOfPostingTypeId] INT,
    [RangeOfAltitudeId] INT,
    [AmountSpentForAllowancePurpose] DECIMAL(18,2),
    [AmountSpentByEmployer] DECIMAL(18,2),
    [FareAmountByShortestRoute] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceCompensatoryFieldArea] (
    [AllowanceCompensatoryFieldAreaSummaryId] VARCHAR(50),
    [PeriodTypeID] INT,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [AllowanceReceived] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceCompensatoryModifiedFieldArea] (
    [AllowanceCompensatoryModifiedFieldAreaSummaryId] VARCHAR(50),
    [PeriodTypeID] INT,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [AllowanceReceived] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceCounterInsurgency] (
    [AllowanceCounterInsurgencySummaryId] VARCHAR(50),
    [PeriodTypeID] INT,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [AllowanceReceived] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceDaily] (
    [AllowanceDailySummaryId] VARCHAR(50),
    [PeriodTypeID] INT,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [AllowanceReceived] DECIMAL(18,2),
    [AmountSpentForAllowancePurpose] DECIMAL(18,2),
    [RangeOfAltitudeId] INT,
    [AreaOfPostingTypeId] INT,
    [AmountSpentByEmployer] DECIMAL(18,2),
    [FareAmountByShortestRoute] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceTransportEmployee] (
    [AllowanceTransportEmployeeSummaryId] VARCHAR(50),
    [PeriodTypeID] INT,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [AllowanceReceived] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceHelper] (
    [AllowanceHelperSummaryId] VARCHAR(50),
    [PeriodTypeID] INT,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [AllowanceReceived] DECIMAL(18,2),
    [AmountSpentForAllowancePurpose] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceHighAltitude] (
    [AllowanceHighAltitudeSummaryId] VARCHAR(50),
    [PeriodTypeID] INT,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [AllowanceReceived] DECIMAL(18,2),
    [RangeOfAltitudeId] INT,
    [ID] VARCHAR(50) NOT NULL,
    [AmountSpentForAllowancePurpose] DECIMAL(18,2),
    [AreaOfPostingTypeId] INT,
    [AmountSpentByEmployer] DECIMAL(18,2),
    [FareAmountByShortestRoute] DECIMAL(18,2),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceHighlyActiveArea] (
    [AllowanceHighlyActiveAreaSummaryId] VARCHAR(50),
    [PeriodTypeID] INT,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [AllowanceReceived] DECIMAL(18,2),
    [RangeOfAltitudeId] INT,
    [AmountSpentForAllowancePurpose] DECIMAL(18,2),
    [AreaOfPostingTypeId] INT,
    [AmountSpentByEmployer] DECIMAL(18,2),
    [FareAmountByShortestRoute] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceHillyArea] (
    [AllowanceHillyAreaSummaryId] VARCHAR(50),
    [PeriodTypeID] INT,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [AllowanceReceived] DECIMAL(18,2),
    [AreaOfPostingTypeId] INT,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteLeaveTravelConcession] (
    [PerquisiteLeaveTravelConcessionSummaryId] VARCHAR(50),
    [PeriodTypeID] INT,
    [PerquisiteValue] DECIMAL(18,2),
    [AllowanceReceived] DECIMAL(18,2),
    [RangeOfAltitudeId] INT,
    [ID] VARCHAR(50) NOT NULL,
    [AmountSpentForAllowancePurpose] DECIMAL(18,2),
    [AreaOfPostingTypeId] INT,
    [AmountSpentByEmployer] DECIMAL(18,2),
    [FareAmountByShortestRoute] DECIMAL(18,2),
    [IsPerquisiteComputed] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [TransportTypeId] INT,
    [IsPlaceOfJourneyConnectedByTrain] BIT,
    [IsPlaceOfJourneyConnectedByPublicTransport] BIT,
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceResearch] (
    [AllowanceResearchSummaryId] VARCHAR(50),
    [PeriodTypeID] INT,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [AllowanceReceived] DECIMAL(18,2),
    [AmountSpentForAllowancePurpose] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceUnderGround] (
    [AllowanceUnderGroundSummaryId] VARCHAR(50),
    [PeriodTypeID] INT,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [AllowanceReceived] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceUniform] (
    [AllowanceUniformSummaryId] VARCHAR(50),
    [PeriodTypeID] INT,
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [AllowanceReceived] DECIMAL(18,2),
    [AmountSpentForAllowancePurpose] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [LinkedFiles] (
    [FileID] VARCHAR(50),
    [OrgId] VARCHAR(50),
    [MasterType] FLOAT,
    [MasterID] VARCHAR(50),
    [FileName] VARCHAR(255),
    [FilePath] NVARCHAR(MAX),
    [LocalPath] NVARCHAR(MAX),
    [IsLocal] FLOAT DEFAULT 0,
    [Remarks] VARCHAR(255),
    [Ext] VARCHAR(255)
)
GO

CREATE TABLE [PerquisiteAccomodationHotelSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsPerquisiteComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [ExpenseByEmployer] DECIMAL(18,2),
    [AmountReceivedFromEmployee] DECIMAL(18,2),
    [TaxablePerquisites] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceConveyanceSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsAllowanceComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [AllowanceReceived] DECIMAL(18,2),
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceTransportSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsAllowanceComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [AllowanceReceived] DECIMAL(18,2),
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [detail16A] (
    [TID] VARCHAR(50),
    [amountpaid] DECIMAL(18,2),
    [date_payment] VARCHAR(50),
    [tdsamount] DECIMAL(18,2),
    [surcharge] DECIMAL(18,2),
    [educationcess] DECIMAL(18,2),
    [totaltaxdeposited] DECIMAL(18,2),
    [chequeno] VARCHAR(50),
    [bsrcode] VARCHAR(50),
    [datetaxdeposited] VARCHAR(50),
    [transfervoucher] VARCHAR(50),
    [Recpt24G] VARCHAR(10),
    [DDoseq] VARCHAR(10),
    [bookentry] BIT
)
GO

CREATE TABLE [RetirementBenefitUncommutedPension] (
    [PeriodTypeID] INT,
    [RetirementBenefitUncommutedPensionSummaryId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [PensionAmount] DECIMAL(18,2),
    [TaxableRetirementBenefit] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [RetirementBenefitLeaveSalaryDetail] (
    [RetirementBenefitLeaveSalaryId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [ParentRefId] VARCHAR(50),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [BasicSalaryMonth1] DECIMAL(18,2),
    [DearnessAllowanceMonth1] DECIMAL(18,2),
    [CommissionMonth1] DECIMAL(18,2),
    [BasicSalaryMonth2] DECIMAL(18,2),
    [DearnessAllowanceMonth2] DECIMAL(18,2),
    [CommissionMonth2] DECIMAL(18,2),
    [BasicSalaryMonth3] DECIMAL(18,2),
    [DearnessAllowanceMonth3] DECIMAL(18,2),
    [CommissionMonth3] DECIMAL(18,2),
    [BasicSalaryMonth4] DECIMAL(18,2),
    [DearnessAllowanceMonth4] DECIMAL(18,2),
    [CommissionMonth4] DECIMAL(18,2),
    [BasicSalaryMonth5] DECIMAL(18,2),
    [DearnessAllowanceMonth5] DECIMAL(18,2),
    [CommissionMonth5] DECIMAL(18,2),
    [BasicSalaryMonth6] DECIMAL(18,2),
    [DearnessAllowanceMonth6] DECIMAL(18,2),
    [CommissionMonth6] DECIMAL(18,2),
    [BasicSalaryMonth7] DECIMAL(18,2),
    [DearnessAllowanceMonth7] DECIMAL(18,2),
    [CommissionMonth7] DECIMAL(18,2),
    [BasicSalaryMonth8] DECIMAL(18,2),
    [DearnessAllowanceMonth8] DECIMAL(18,2),
    [CommissionMonth8] DECIMAL(18,2),
    [BasicSalaryMonth9] DECIMAL(18,2),
    [DearnessAllowanceMonth9] DECIMAL(18,2),
    [CommissionMonth9] DECIMAL(18,2),
    [BasicSalaryMonth10] DECIMAL(18,2),
    [DearnessAllowanceMonth10] DECIMAL(18,2),
    [CommissionMonth10] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteMedicalIndia] (
    [PeriodTypeID] INT,
    [PerquisiteMedicalIndiaSummaryId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsPerquisiteComputed] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [AmountEmployerHospital] DECIMAL(18,2),
    [AmountGovtHospital] DECIMAL(18,2),
    [AmountTreatmentSpecifiedDiseases] DECIMAL(18,2),
    [AmountTreatmentOther] DECIMAL(18,2),
    [ExpenditureOnGroupMedicalInsurance] DECIMAL(18,2),
    [PerquisiteValue] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteTaxOnPerquisitePaidByEmployer] (
    [PeriodTypeID] INT,
    [PerquisiteTaxOnPerquisitePaidByEmployerSummaryId] VARCHAR(50),
    [IsPerquisiteComputed] BIT,
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [TaxPaidByEmployer] DECIMAL(18,2),
    [ExemptionUS10CC] DECIMAL(18,2),
    [PerquisiteValue] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [MasterOtherSectionHead] (
    [Sl_No] INT,
    [formtype] NVARCHAR(255),
    [Section1] NVARCHAR(255),
    [SectionValue] NVARCHAR(255),
    [SectionText] NVARCHAR(MAX),
    [SectionText1] NVARCHAR(MAX),
    [SectionText2] NVARCHAR(MAX),
    [SectionText3] NVARCHAR(MAX),
    [SectionText4] NVARCHAR(MAX),
    [SectionText5] NVARCHAR(MAX),
    [SectionText6] NVARCHAR(MAX),
    [SectionText7] NVARCHAR(MAX),
    [SectionMap] NVARCHAR(255),
    [from24C] BIT
)
GO

CREATE TABLE [RetirementBenefitProvidentFund] (
    [ParentRefId] VARCHAR(50),
    [ProvidentFundTypeId] INT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [ID] VARCHAR(50) NOT NULL,
    [IsComputed] BIT,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [EmployersContribution] DECIMAL(18,2),
    [InterestOnEmployersContribution] DECIMAL(18,2),
    [BenefitExempted] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteAccomodationHotel] (
    [PeriodTypeID] INT,
    [PerquisiteAccomodationHotelSummaryId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [RentPaid] DECIMAL(18,2),
    [Salary] DECIMAL(18,2),
    [AmountRecovered] DECIMAL(18,2),
    [PerquisiteValue] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceConveyance] (
    [PeriodTypeID] INT,
    [AllowanceConveyanceSummaryId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [AllowanceReceived] DECIMAL(18,2),
    [AmountSpentForAllowancePurpose] DECIMAL(18,2),
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteMedicalOutsideIndia] (
    [PerquisiteMedicalOutsideIndiaSummaryId] VARCHAR(50),
    [PeriodTypeID] INT,
    [ID] VARCHAR(50) NOT NULL,
    [IsGgrossTotalIncomeExceedRsTwoLacs] BIT,
    [IsPerquisiteComputed] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [AmountSpentByEmployerOnMedicalTreatmentAbroad] DECIMAL(18,2),
    [AmountApprovedByRbiOnMedicalTreatmentAbroad] DECIMAL(18,2),
    [AmountSpentOnStayAbroad] DECIMAL(18,2),
    [AmountApprovedByRbiOnStayAbroad] DECIMAL(18,2),
    [AmountSpentOnTravel] DECIMAL(18,2),
    [PerquisiteValue] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AllowanceTransport] (
    [PeriodTypeID] INT,
    [AllowanceTransportSummaryId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [IsBlindOrOrthopedicallyHandicapped] BIT,
    [AllowanceReceived] DECIMAL(18,2),
    [ExemptedAllowance] DECIMAL(18,2),
    [TaxableAllowance] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [RetirementBenefitCommutedPension] (
    [ParentRefId] VARCHAR(50),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [ID] VARCHAR(50) NOT NULL,
    [IsComputed] BIT,
    [IsGratutyReceived] BIT,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [CommutedPensionReceived] DECIMAL(18,2),
    [PercentageOfCommutedPension] DECIMAL(18,4),
    [BenefitExempted] DECIMAL(18,2),
    [BenefitTaxable] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [RetirementBenefitRetrenchmentCompension] (
    [ParentRefId] VARCHAR(50),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [ID] VARCHAR(50) NOT NULL,
    [IsComputed] BIT,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [AmountReceived] DECIMAL(18,2),
    [AmountCalculatedAsPerAida] DECIMAL(18,2),
    [BenefitExempted] DECIMAL(18,2),
    [TaxableRetirementBenefit] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [RetirementBenefitVoluntary] (
    [ParentRefId] VARCHAR(50),
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [ID] VARCHAR(50) NOT NULL,
    [IsComputed] BIT,
    [IsFallingUnderRule2BA] BIT,
    [IsReliefUnderSection89] BIT,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [AmountReceived] DECIMAL(18,2),
    [BenefitExempted] DECIMAL(18,2),
    [BenefitTaxable] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AcknowledgementMaster] (
    [RowID] VARCHAR(50),
    [Orgid] VARCHAR(50),
    [Finyear] INT,
    [FormCode] NVARCHAR(255),
    [Acknowledgement1] NVARCHAR(255),
    [Acknowledgement2] NVARCHAR(255),
    [Acknowledgement3] NVARCHAR(255),
    [Acknowledgement4] NVARCHAR(255)
)
GO

CREATE TABLE [RetirementBenefitGratuitySalaryDetail] (
    [RetirementBenefitGratuityId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [BasicSalaryMonth1] DECIMAL(18,2),
    [DearnessAllowanceMonth1] DECIMAL(18,2),
    [CommissionMonth1] DECIMAL(18,2),
    [BasicSalaryMonth2] DECIMAL(18,2),
    [DearnessAllowanceMonth2] DECIMAL(18,2),
    [CommissionMonth2] DECIMAL(18,2),
    [BasicSalaryMonth3] DECIMAL(18,2),
    [DearnessAllowanceMonth3] DECIMAL(18,2),
    [CommissionMonth3] DECIMAL(18,2),
    [BasicSalaryMonth4] DECIMAL(18,2),
    [DearnessAllowanceMonth4] DECIMAL(18,2),
    [CommissionMonth4] DECIMAL(18,2),
    [BasicSalaryMonth5] DECIMAL(18,2),
    [DearnessAllowanceMonth5] DECIMAL(18,2),
    [CommissionMonth5] DECIMAL(18,2),
    [BasicSalaryMonth6] DECIMAL(18,2),
    [DearnessAllowanceMonth6] DECIMAL(18,2),
    [CommissionMonth6] DECIMAL(18,2),
    [BasicSalaryMonth7] DECIMAL(18,2),
    [DearnessAllowanceMonth7] DECIMAL(18,2),
    [CommissionMonth7] DECIMAL(18,2),
    [BasicSalaryMonth8] DECIMAL(18,2),
    [DearnessAllowanceMonth8] DECIMAL(18,2),
    [CommissionMonth8] DECIMAL(18,2),
    [BasicSalaryMonth9] DECIMAL(18,2),
    [DearnessAllowanceMonth9] DECIMAL(18,2),
    [CommissionMonth9] DECIMAL(18,2),
    [BasicSalaryMonth10] DECIMAL(18,2),
    [DearnessAllowanceMonth10] DECIMAL(18,2),
    [CommissionMonth10] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [RetirementBenefitSuperannuationSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsComputed] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [RetirementBenefitReceived] DECIMAL(18,2),
    [RetirementBenefitExempted] DECIMAL(18,2),
    [RetirementBenefitTaxable] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [MasterOtherTaxRate] (
    [FinancialYear] NVARCHAR(255),
    [Section1] NVARCHAR(255),
    [TaxRate] FLOAT,
    [Surcharge] FLOAT,
    [EducationCess] FLOAT,
    [SHEC] FLOAT,
    [SectionText] NVARCHAR(MAX),
    [value1] INT,
    [Option] NVARCHAR(255)
)
GO

CREATE TABLE [GratuityAllowances] (
    [salaryid] VARCHAR(50),
    [Orgid] VARCHAR(50),
    [RowID] VARCHAR(50),
    [Finyear] INT,
    [ExemptSection] NVARCHAR(255),
    [Section] NVARCHAR(255),
    [AllDesc] NVARCHAR(255),
    [AllAmt] FLOAT,
    [RecordFlag] VARCHAR(1)
)
GO

CREATE TABLE [TableForm15GHRevised] (
    [OrgId] VARCHAR(50),
    [DeducteeID] VARCHAR(50),
    [DeducteeCode] VARCHAR(50),
    [UIDNumber] VARCHAR(50),
    [WhetherIncomeTax] FLOAT DEFAULT 0,
    [FinYear] SMALLINT,
    [EstIncome] FLOAT DEFAULT 0,
    [EstTotalIncome] FLOAT DEFAULT 0,
    [TotalForm15G] SMALLINT,
    [AggregateAmt15G] FLOAT DEFAULT 0,
    [DeclarationDate] DATETIME,
    [AmtIncomePaid] FLOAT DEFAULT 0,
    [IncomePaidDate] DATETIME,
    [Quarter] VARCHAR(10),
    [FormType] VARCHAR(15),
    [RecordType] VARCHAR(20),
    [CorrectionType] VARCHAR(20),
    [Ifyeslatestassessmentyear] VARCHAR(10)
)
GO

CREATE TABLE [IncomeDetailsForm15GHRevised] (
    [OrgId] VARCHAR(50),
    [DeducteeID] VARCHAR(50),
    [DeducteeCode] VARCHAR(50),
    [FinYear] SMALLINT,
    [IDNumberOrAccountNo] VARCHAR(125),
    [NatureOfIncome] VARCHAR(150),
    [SectionUnderTaxDeduductible] VARCHAR(10),
    [AmtIncomePaid] FLOAT DEFAULT 0,
    [Quarter] VARCHAR(10),
    [FormType] VARCHAR(15),
    [RecordType] VARCHAR(20),
    [CorrectionType] VARCHAR(20),
    [UIDNumber] VARCHAR(50)
)
GO

CREATE TABLE [NewChallanInfo] (
    [Companies1] VARCHAR(50),
    [TAN1] VARCHAR(50),
    [AssessmentYear1] VARCHAR(50),
    [AssessingOfficer1] VARCHAR(50),
    [Name1] VARCHAR(250),
    [Flat1] VARCHAR(50),
    [Road1] VARCHAR(50),
    [Town1] VARCHAR(50),
    [Premises1] VARCHAR(50),
    [Area1] VARCHAR(50),
    [State1] VARCHAR(50),
    [Pin1] VARCHAR(50),
    [Code1] VARCHAR(50),
    [Section1] VARCHAR(50),
    [Cheque1] VARCHAR(50),
    [Date1] VARCHAR(50),
    [BankName1] VARCHAR(250),
    [Signature1] VARCHAR(50),
    [dateDeposit] VARCHAR(20),
    [IncomeTax1] VARCHAR(50),
    [Surcharge1] VARCHAR(50),
    [Penalty1] VARCHAR(50),
    [EduShec1] VARCHAR(50),
    [Interest1] VARCHAR(50),
    [Others1] VARCHAR(50),
    [Total1] VARCHAR(50),
    [phone] VARCHAR(50),
    [Carore] VARCHAR(50),
    [Lakh] VARCHAR(50),
    [Thousands] VARCHAR(50),
    [Hundreds] VARCHAR(50),
    [Tens] VARCHAR(50),
    [Units] VARCHAR(50),
    [tdstcs1] BIT,
    [tdstcs2] BIT
)
GO

CREATE TABLE [ChildernAllowanceType] (
    [ID] INT,
    [AllowanceTypeCode] INT,
    [Name] NVARCHAR(255)
)
GO

CREATE TABLE [FacilityProvided] (
    [ID] INT,
    [Name] NVARCHAR(255)
)
GO

CREATE TABLE [temp_16_16AA] (
    [OrgId] VARCHAR(50),
    [EmpId] VARCHAR(50),
    [Finyear] SMALLINT,
    [FormCode] VARCHAR(10),
    [Salary_Fig] VARCHAR(20),
    [Salary_Words] VARCHAR(200),
    [report_type] VARCHAR(25),
    [series] VARCHAR(100),
    [DeductibleAmt] VARCHAR(25)
)
GO

CREATE TABLE [Temp_24C] (
    [Orgid] VARCHAR(50),
    [Finyear] INT,
    [month1] FLOAT,
    [month2] FLOAT,
    [month3] FLOAT
)
GO

CREATE TABLE [PerquisiteEmployerObligationSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsPerquisiteComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [ExpenseByEmployer] DECIMAL(18,2),
    [AmountReceivedFromEmployee] DECIMAL(18,2),
    [TaxablePerquisites] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteEmployeeAssuranceSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsPerquisiteComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [ExpenseByEmployer] DECIMAL(18,2),
    [AmountReceivedFromEmployee] DECIMAL(18,2),
    [TaxablePerquisites] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteGiftInKindSummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsPerquisiteComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [ExpenseByEmployer] DECIMAL(18,2),
    [AmountReceivedFromEmployee] DECIMAL(18,2),
    [TaxablePerquisites] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [PerquisiteProfitInLieuOfSalarySummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsPerquisiteComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [ExpenseByEmployer] DECIMAL(18,2),
    [AmountReceivedFromEmployee] DECIMAL(18,2),
    [TaxablePerquisites] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [MonthlyTDSReport] (
    [OrgId] VARCHAR(50),
    [EmployeeName] NVARCHAR(255),
    [Empid] VARCHAR(50),
    [FinalYear] INT,
    [AsstYear] INT,
    [PAN] NVARCHAR(255),
    [TotalTaxDeductible] FLOAT,
    [April] FLOAT,
    [May] FLOAT,
    [June] FLOAT,
    [July] FLOAT,
    [August] FLOAT,
    [September] FLOAT,
    [October] FLOAT,
    [November] FLOAT,
    [December] FLOAT,
    [January] FLOAT,
    [February] FLOAT,
    [March] FLOAT
)
GO

CREATE TABLE [DTL_Feedback] (
    [CdKeyNo] NVARCHAR(255),
    [MachineID] VARCHAR(50),
    [Name] NVARCHAR(255),
    [FeedbackID] VARCHAR(50),
    [FeedbackParentId] VARCHAR(50),
    [ReadStatus] FLOAT,
    [Subject] NVARCHAR(255),
    [MESSAGE] NVARCHAR(MAX),
    [DateSent] DATETIME,
    [Type] NVARCHAR(255),
    [Status] NVARCHAR(255),
    [RepliedOn] DATETIME,
    [CDType] INT,
    [ReferenceNumber] NVARCHAR(255)
)
GO

CREATE TABLE [CityPopulation] (
    [ID] INT,
    [Name] NVARCHAR(255),
    [Order] INT
)
GO

CREATE TABLE [AreaOfPostingType] (
    [ID] INT,
    [AllowanceTypeCode] INT,
    [Name] NVARCHAR(255)
)
GO

CREATE TABLE [EducationFacility] (
    [ID] INT,
    [Name] NVARCHAR(255)
)
GO

CREATE TABLE [FoodFacility] (
    [ID] INT,
    [Name] NVARCHAR(255)
)
GO

CREATE TABLE [PerquisiteAnnualAccretionSalarySummary] (
    [ParentRefId] VARCHAR(50),
    [ID] VARCHAR(50) NOT NULL,
    [IsPerquisiteComputed] BIT,
    [IsYearly] BIT,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [ExpenseByEmployer] DECIMAL(18,2),
    [AmountReceivedFromEmployee] DECIMAL(18,2),
    [TaxablePerquisites] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [AssetTypeDevice] (
    [ID] INT,
    [Name] NVARCHAR(255)
)
GO

CREATE TABLE [section192] (
    [empid] VARCHAR(50),
    [finyear] INT,
    [surcharge] FLOAT
)
GO

CREATE TABLE [TableSection_Amount] (
    [Orgid] VARCHAR(50),
    [Challanid] VARCHAR(50),
    [Finyear] INT,
    [FormCode] NVARCHAR(255),
    [SectionCode] NVARCHAR(255),
    [TotalTaxdeposited] DECIMAL(18,2),
    [BSRCode] NVARCHAR(255),
    [DateAmountPaid] DATETIME,
    [ChSrno] FLOAT
)
GO

CREATE TABLE [CityType] (
    [ID] INT,
    [Name] NVARCHAR(255)
)
GO

CREATE TABLE [OtherPerquisite] (
    [ID] INT,
    [Name] NVARCHAR(255)
)
GO

CREATE TABLE [AltitudeRange] (
    [ID] INT,
    [Name] NVARCHAR(255)
)
GO

CREATE TABLE [JourneyType] (
    [ID] INT,
    [Name] NVARCHAR(255)
)
GO

CREATE TABLE [MovableAsset] (
    [ID] INT,
    [Name] NVARCHAR(255)
)
GO

CREATE TABLE [HeadNewTaxDeposit] (
    [Annuxre] NVARCHAR(255),
    [ReliefReturn] INT
)
GO

CREATE TABLE [TempChallan] (
    [gId] VARCHAR(50),
    [cNo] INT,
    [iDid] VARCHAR(50)
)
GO

CREATE TABLE [TempDeducteeMaster] (
    [DeducteeID] VARCHAR(50),
    [FirstName] NVARCHAR(255),
    [PAN] NVARCHAR(255),
    [iDcode] NVARCHAR(255)
)
GO

CREATE TABLE [Forms_SectionCode] (
    [Formno] VARCHAR(10),
    [SectionCode1] NVARCHAR(20),
    [Value] NVARCHAR(20)
)
GO

CREATE TABLE [DeducteeTransactionsRevised] (
    [Orgid] VARCHAR(50),
    [Transactionid] VARCHAR(50) NOT NULL,
    [Challanid] VARCHAR(50),
    [DeducteeId] VARCHAR(50),
    [SectionCode] NVARCHAR(255),
    [Finyear] INT,
    [RecState] TINYINT,
    [RecordType] TINYINT,
    [posted] NVARCHAR(255),
    [DatePosted] DATETIME,
    [Option1] NVARCHAR(255),
    [PaymentAmount] FLOAT,
    [DateTaxDeducted] DATETIME,
    [DateAmountPaid] DATETIME,
    [BookEntry] BIT,
    [SurchargeCheck] BIT,
    [TDSRateOriginal] DECIMAL(18,4),
    [SurchargeRateOriginal] DECIMAL(18,4),
    [ECRateOriginal] DECIMAL(18,4),
    [SHECRateOriginal] DECIMAL(18,4),
    [TDSRateUser] DECIMAL(18,4),
    [SurchargeRateUser] DECIMAL(18,4),
    [ECRateUser] DECIMAL(18,4),
    [SHECRateUser] DECIMAL(18,4),
    [TDSAmtOriginal] FLOAT,
    [SurchargeAmtOriginal] FLOAT,
    [ECAmtOriginal] FLOAT,
    [SHECAmtOriginal] FLOAT,
    [TotalAmtOriginal] FLOAT,
    [TDSAmtUser] FLOAT,
    [SurchargeAmtUser] FLOAT,
    [ECAmtUser] FLOAT,
    [SHECAmtUser] FLOAT,
    [TotalAmtUser] FLOAT,
    [Interest] FLOAT,
    [PaymentDesc] NVARCHAR(255),
    [FormCode] NVARCHAR(255),
    [ExpenseCapitalOutgo] FLOAT,
    [AmtTaxDeductedPresRate] FLOAT,
    [AmtTaxDeductedLessPresRate] FLOAT,
    [TotalTaxDeductedorCollected] FLOAT,
    [TotalTaxdeposited] FLOAT,
    [ReasonforNonDeduction] NVARCHAR(255),
    [TotalValueofPurchase] FLOAT,
    [FlagRevised] TINYINT,
    [Flagtype] TINYINT,
    [CreatedBy] NVARCHAR(100),
    [Createdon] DATETIME,
    [LastUpdatedBy] NVARCHAR(100),
    [LastUpdatedOn] DATETIME,
    [ReportStatus] INT,
    [Reliefreturn] INT,
    [Annuxre] NVARCHAR(255),
    [DDqtr] FLOAT DEFAULT 0,
    [DD_status_indicator] FLOAT,
    [RecordFlag] VARCHAR(1) DEFAULT 'O',
    [DTAmtFlag] VARCHAR(2) DEFAULT 'O',
    [PanUpdateFlag] VARCHAR(2) DEFAULT 'O',
    [TorgRate] FLOAT DEFAULT 0,
    [DDTypeT] FLOAT DEFAULT 0,
    [DDNameT] VARCHAR(80),
    [PanCountUpdate] FLOAT DEFAULT 0,
    [SurCheck2] BIT DEFAULT 0,
    [SurCheck3] BIT DEFAULT 0,
    [TDSAmtuserLessPres] FLOAT,
    [SurAmtuserLessPres] FLOAT,
    [EcessAmtUserLessPres] FLOAT,
    [SHECAmtUserLessPres] FLOAT,
    [TDSRateUserLessPres] DECIMAL(18,4),
    [SurRateUserLessPres] DECIMAL(18,4),
    [EcessRateUserLessPres] DECIMAL(18,4),
    [SHECRateUserLessPres] DECIMAL(18,4),
    [TDSRateOrgLessPres] DECIMAL(18,4),
    [SurRateOrgLessPres] DECIMAL(18,4),
    [EcessRateOrgLessPres] DECIMAL(18,4),
    [SHECRateOrgLessPres] DECIMAL(18,4),
    [TDSAmtOrgLessPres] FLOAT,
    [SurAmtOrgLessPres] FLOAT,
    [EcessAmtOrgLessPres] FLOAT,
    [SHECAmtOrgLessPres] FLOAT,
    [DD_Fvu_lineno] FLOAT DEFAULT 0,
    [DD_FVU_ch_sequenceno] FLOAT DEFAULT 0,
    [DD_FVU_dd_sequenceno] FLOAT DEFAULT 0,
    [DD_fvu_returnver] FLOAT DEFAULT 0,
    [BulkUpdFlag] FLOAT DEFAULT 0,
    [FVUMode] VARCHAR(2) DEFAULT 'O',
    [oldtransactionid] VARCHAR(50),
    [CertificateNo] VARCHAR(20),
    [TDSDTAARate] VARCHAR(1),
    [Natureofremittance] VARCHAR(3),
    [UNIACKNO] VARCHAR(15),
    [CountryMade] VARCHAR(3),
    [EmailId] VARCHAR(100),
    [DedAddress] VARCHAR(150),
    [DedContact] VARCHAR(15),
    [DedTIN] VARCHAR(25),
    [PermanentEstablishment] VARCHAR(2),
    [IsDeducteeResident] VARCHAR(2),
    [AmtPaidExeedOneCrore] FLOAT DEFAULT 0,
    [AmtPaidExeedTwentyLakh] FLOAT DEFAULT 0,
    [IsNotFiledThreePreceeding] VARCHAR(10) DEFAULT 'N',
    [SurCheck4] BIT,
    [SurCheck5] BIT,
    [IsTDSliable27EQ] BIT,
    [TaxCollectible206C] BIT,
    [TaxDeductible206C] BIT,
    [NonFiler206AB_CCA] BIT,
    [IsNewRegime] BIT,
    [LRSRemittance] BIT,
    [IsThreshHold] INT,
    [IsGrossedUp] BIT,
    [IsTotalAmountDeposited] VARCHAR(1),
    [ActualConsoAmt] FLOAT,
    [PanNoRv] VARCHAR(10),
    [UniqueIdForm121] NVARCHAR(255),
    PRIMARY KEY ([Transactionid])
)
GO

CREATE TABLE [HeadEntryTaxDepositRevised] (
    [Orgid] VARCHAR(50),
    [Challanid] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedOn] DATETIME,
    [LastUpdatedBy] NVARCHAR(100),
    [LastUpdatedOn] DATETIME,
    [RecState] TINYINT,
    [RecordType] TINYINT,
    [FinYear] INT,
    [ChallanMonth] INT,
    [SectionCode] NVARCHAR(255),
    [FormCode] NVARCHAR(255),
    [TaxDeductedAmount] FLOAT,
    [TaxActuallyDeposited] FLOAT,
    [IncomeTax] FLOAT,
    [Surcharge] FLOAT,
    [EducationCess] FLOAT,
    [Shec] FLOAT,
    [Interest] FLOAT,
    [Others] FLOAT,
    [Penalty] FLOAT,
    [TotalAmount] FLOAT,
    [ChallanNo] NVARCHAR(255),
    [BSRCode] NVARCHAR(255),
    [DateDeposit] DATETIME,
    [CheckEmployee] TINYINT,
    [Corrected] INT,
    [Bookentryflag] INT,
    [Companyflag] INT,
    [RowNO] INT,
    [BookEntry] BIT,
    [ChallanKey] NVARCHAR(255),
    [Recpt24G] VARCHAR(10),
    [DDOSeq] VARCHAR(10),
    [CH_Qtr] FLOAT DEFAULT 0,
    [RecordFlag] VARCHAR(1) DEFAULT 'O',
    [CHAmtFlag] VARCHAR(2) DEFAULT 'O',
    [Interest1] FLOAT DEFAULT 0,
    [Others1] FLOAT DEFAULT 0,
    [TDSFileBookEntry] VARCHAR(1) DEFAULT 'N',
    [ChequeNo] NVARCHAR(255),
    [ChequeDate] DATETIME,
    [AccountNo] NVARCHAR(255),
    [BankName] NVARCHAR(255),
    [BankAddress] NVARCHAR(MAX),
    [FlagRevised] TINYINT,
    [Flagtype] TINYINT,
    [ExtraCol] VARCHAR(15),
    [Fvu_lineno] FLOAT DEFAULT 0,
    [FVu_ch_sequenceno] FLOAT DEFAULT 0,
    [Fvu_return_version] FLOAT DEFAULT 0,
    [challan_status_indic] FLOAT DEFAULT 0,
    [FeeDep] FLOAT DEFAULT 0,
    [CHBulkUpdFlag] FLOAT DEFAULT 0,
    [ChallanStatus] NVARCHAR(255),
    [OldChallanID] VARCHAR(50),
    [MinorHead] FLOAT DEFAULT 200,
    [ChSrno] FLOAT DEFAULT 0,
    PRIMARY KEY ([Challanid])
)
GO

CREATE TABLE [EmployeeChapVIADetailsRevised] (
    [Orgid] VARCHAR(50),
    [Salaryid] VARCHAR(50),
    [Rowid] VARCHAR(50) NOT NULL,
    [GrossAmt] FLOAT,
    [DeductibleAmt] FLOAT,
    [QualifyingAmt] FLOAT,
    [Section] NVARCHAR(255),
    [Description] NVARCHAR(MAX),
    [RecordFlag] VARCHAR(1) DEFAULT 'O',
    PRIMARY KEY ([Rowid])
)
GO

CREATE TABLE [DeducteeMasterRevised] (
    [OrgID] VARCHAR(50),
    [DeducteeID] VARCHAR(50) NOT NULL,
    [DeducteeCode] INT,
    [LastName] NVARCHAR(255),
    [FirstName] NVARCHAR(255),
    [MiddleName] NVARCHAR(255),
    [FlatNo] NVARCHAR(255),
    [Premises] NVARCHAR(255),
    [Road] NVARCHAR(255),
    [Area] NVARCHAR(255),
    [city] NVARCHAR(255),
    [State] INT,
    [PinCode] INT,
    [PAN] NVARCHAR(255),
    [DateofJoining] DATETIME,
    [RetirementDate] DATETIME,
    [DateofBirth] DATETIME,
    [Gender] INT,
    [FatherName] NVARCHAR(255),
    [EmailId] NVARCHAR(255),
    [Designation] NVARCHAR(255),
    [Occupation] NVARCHAR(255),
    [RecptType] VARCHAR(50) DEFAULT '0',
    [CreatedBy] NVARCHAR(100),
    [CreatedOn] DATETIME,
    [LastUpdatedBy] NVARCHAR(100),
    [LastUpdatedOn] DATETIME,
    [RecState] INT,
    [DeducteeType] INT,
    [PanRefNumber] NVARCHAR(255),
    [AutoNumber] INT,
    [RecordFlag] VARCHAR(1) DEFAULT 'O',
    [PanUpdateFlag] VARCHAR(2),
    [DNameFlag] VARCHAR(2),
    [PanvalidFlag] BIT DEFAULT 0,
    [PanCountUpdate] FLOAT DEFAULT 0,
    [FlagPanVerify] FLOAT DEFAULT 0,
    [TraceDBName] VARCHAR(180),
    [DedAddress] VARCHAR(150),
    [DedContact] VARCHAR(15),
    [DedTIN] VARCHAR(25),
    [PermanentEstablishment] VARCHAR(2),
    [IsDeducteeResident] VARCHAR(2),
    [SpeciNonSpeci] NVARCHAR(255),
    [EMPCODE] NVARCHAR(50),
    [DedISDCode] NVARCHAR(255),
    [D_EmpRefNumPPO] NVARCHAR(255),
    [Quarter] FLOAT NOT NULL,
    PRIMARY KEY ([DeducteeID], [Quarter])
)
GO

CREATE TABLE [EmployeeSalaryDetailsRevised] (
    [Orgid] VARCHAR(50),
    [Empid] VARCHAR(50),
    [Salaryid] VARCHAR(50) NOT NULL,
    [FinYear] INT,
    [fld1a] FLOAT,
    [fld1b] FLOAT,
    [fld1c] FLOAT,
    [fld2] FLOAT,
    [fld337a] FLOAT DEFAULT 0,
    [fld4b] FLOAT,
    [fld4c] FLOAT,
    [fld6] FLOAT,
    [fld7] FLOAT,
    [fld8] FLOAT,
    [fld10] FLOAT,
    [fld11] FLOAT,
    [fld12] FLOAT,
    [surcharge] FLOAT,
    [Ecess] FLOAT,
    [fld13III] FLOAT,
    [fld15] FLOAT,
    [fld16] FLOAT,
    [fld17] FLOAT,
    [CreatedBy] NVARCHAR(100),
    [FLD16EDIT] FLOAT,
    [Allowance] FLOAT DEFAULT 0,
    [CapVI] FLOAT DEFAULT 0,
    [OTH] FLOAT DEFAULT 0,
    [PrvEmpAmt] FLOAT DEFAULT 0,
    [TotTaxDed] FLOAT DEFAULT 0,
    [PrvTaxDed] FLOAT DEFAULT 0,
    [PanFur] VARCHAR(1) DEFAULT 'N',
    [Rebate87A] FLOAT DEFAULT 0,
    [HPIncome] FLOAT DEFAULT 0,
    [OtherSource1922B] FLOAT DEFAULT 0,
    [regime115BAC] VARCHAR(10) DEFAULT 'N',
    [SHEC] FLOAT,
    [IsStandardDeduction] BIT,
    [Fld388A] FLOAT DEFAULT 0,
    [sd_Fvu_lineno] FLOAT DEFAULT 0,
    [sd_fvu_sdno] FLOAT DEFAULT 0,
    [sd_status] FLOAT DEFAULT 0,
    [sd_record_status] VARCHAR(6),
    [RecordFlag] VARCHAR(1) DEFAULT 'O',
    [PanUpdateFlag] VARCHAR(2) DEFAULT 'O',
    [PanCountUpdate] FLOAT DEFAULT 0,
    [FVUMode] VARCHAR(2) DEFAULT 'O',
    [fld6II] FLOAT DEFAULT 0,
    [RowNo] INT,
    [SalaryKey] NVARCHAR(255),
    [Createdon] DATETIME,
    [LastUpdatedby] NVARCHAR(100),
    [LastUpdatedon] DATETIME,
    [section] NVARCHAR(255),
    [ArrearsAdvancePaid157] FLOAT DEFAULT 0,
    [AcknowledgmentForm39] NVARCHAR(255),
    [PanNoRv] VARCHAR(10),
    PRIMARY KEY ([Salaryid])
)
GO

CREATE TABLE [EmployeeAllowancesRevised] (
    [Orgid] VARCHAR(50),
    [Salaryid] VARCHAR(50),
    [Rowid] VARCHAR(50) NOT NULL,
    [FinYear] INT,
    [ExemptSection] VARCHAR(200),
    [Section] VARCHAR(150),
    [AllDesc] NVARCHAR(255),
    [AllAmt] FLOAT,
    [RecordFlag] VARCHAR(1) DEFAULT 'O',
    PRIMARY KEY ([Rowid])
)
GO

CREATE TABLE [OrganizationMasterRevised] (
    [OrgId] VARCHAR(50),
    [OrgName] NVARCHAR(255),
    [OrgStatus] INT,
    [OrgType] NVARCHAR(255),
    [OrgHeld] INT,
    [Finyear] INT,
    [FlatNo] NVARCHAR(255),
    [Premises] NVARCHAR(255),
    [PostOffice] NVARCHAR(255),
    [Area] NVARCHAR(255),
    [City] NVARCHAR(255),
    [State] TINYINT,
    [Pincode] INT,
    [EmailId] NVARCHAR(255),
    [OrgPassword] NVARCHAR(255),
    [ArchiveOrg] INT,
    [CreatedBy] NVARCHAR(100),
    [Createdon] DATETIME,
    [LastUpdatedBy] NVARCHAR(100),
    [LastUpdatedOn] DATETIME,
    [RecState] INT,
    [MinistryName] NVARCHAR(255),
    [MinistryNameOther] NVARCHAR(255),
    [RecordFlag] VARCHAR(1) DEFAULT 'O',
    [AINCode] VARCHAR(15),
    [CountryName] NVARCHAR(100),
    [GstinNo] VARCHAR(15),
    [ResidentialStatus] BIT,
    [PAOCode] NVARCHAR(255),
    [DDOCode] NVARCHAR(255),
    [PAORegistrationNo] INT,
    [DDORegistrationNo] NVARCHAR(255),
    [CitAddrress] VARCHAR(100),
    [CitCity] VARCHAR(25),
    [CitPinCode] VARCHAR(6),
    [RoundOffSal] BIT,
    [RoundOffAnx] BIT,
    [GroupName] VARCHAR(50),
    [CSIUserName] VARCHAR(50),
    [CSIPassword] VARCHAR(50),
    [CSIRemember] BIT,
    [TracesUserName] NVARCHAR(255),
    [TracesPassword] NVARCHAR(255),
    [Quarter] VARCHAR(10)
)
GO

CREATE TABLE [ChallanSerialRevised] (
    [ChallnID] VARCHAR(50) NOT NULL,
    [SerialNumber] INT,
    PRIMARY KEY ([ChallnID])
)
GO

CREATE TABLE [OrgTDSDetailRevised] (
    [Orgid] VARCHAR(50),
    [PAN] NVARCHAR(255),
    [TAN] NVARCHAR(255),
    [TDSCircle] NVARCHAR(255),
    [PFType] NVARCHAR(255),
    [AssessingOfficer] NVARCHAR(255),
    [AODesignation] NVARCHAR(255),
    [Status] NVARCHAR(255),
    [ChanAddResPerson] BIT,
    [ChangedAddLastRet] BIT,
    [Mob] NVARCHAR(255),
    [Fax] NVARCHAR(255),
    [Phno] NVARCHAR(255),
    [stdcode] NVARCHAR(255),
    [RecordFlag] VARCHAR(1) DEFAULT 'O',
    [TANReg] VARCHAR(15),
    [Altstdcode] VARCHAR(6) DEFAULT '0',
    [AltPhno] VARCHAR(10) DEFAULT '0',
    [AltEmailId] VARCHAR(150),
    [Finyear] INT,
    [Quarter] VARCHAR(10)
)
GO

CREATE TABLE [ChallanTranSerialRevised] (
    [ChallanID] VARCHAR(50) NOT NULL,
    [ChallanSerial] INT,
    [TransactionID] VARCHAR(50) NOT NULL,
    PRIMARY KEY ([ChallanID], [TransactionID])
)
GO

CREATE TABLE [OrgAuthorisedPersonsRevised] (
    [OrgId] VARCHAR(50),
    [PRId] VARCHAR(50),
    [NameSignatory] NVARCHAR(255),
    [ResponPerson] NVARCHAR(255),
    [PRDesignation] NVARCHAR(255),
    [PRFlatNo] NVARCHAR(255),
    [PRPremises] NVARCHAR(255),
    [PRRoad] NVARCHAR(255),
    [PRArea] NVARCHAR(255),
    [PRCity] NVARCHAR(255),
    [PRState] TINYINT,
    [PRPin] INT,
    [PRFatherName] NVARCHAR(255),
    [PRPhone] NVARCHAR(255),
    [PRFax] NVARCHAR(255),
    [PREmail] NVARCHAR(255),
    [PRRemarks] NVARCHAR(MAX),
    [PRStdCOde] NVARCHAR(255),
    [prmobileno] VARCHAR(10),
    [extrafield] VARCHAR(100),
    [RecordFlag] VARCHAR(1) DEFAULT 'O',
    [PRAltStdCode] VARCHAR(5) DEFAULT '0',
    [PRAltPhone] VARCHAR(12) DEFAULT '0',
    [PRAltEmail] VARCHAR(150),
    [PRPan] VARCHAR(10),
    [CountryName] NVARCHAR(100),
    [Finyear] INT,
    [Quarter] VARCHAR(10)
)
GO

CREATE TABLE [EmployeePensionDetailsRevised] (
    [Orgid] VARCHAR(50),
    [Empid] VARCHAR(50),
    [Salaryid] VARCHAR(50),
    [Finyear] INT,
    [fld1a] FLOAT,
    [fld1b] FLOAT,
    [fld1c] FLOAT,
    [fld2] FLOAT,
    [fld4b] FLOAT,
    [fld4c] FLOAT,
    [fld6] FLOAT,
    [fld7] FLOAT,
    [fld8] FLOAT,
    [fld10] FLOAT,
    [fld11] FLOAT,
    [fld12] FLOAT,
    [surcharge] FLOAT,
    [Ecess] FLOAT,
    [SHEC] FLOAT,
    [fld13III] FLOAT,
    [fld15] FLOAT,
    [fld16] FLOAT,
    [fld17] FLOAT,
    [fld16Edit] FLOAT,
    [CreatedBy] NVARCHAR(100),
    [CreatedOn] DATETIME,
    [LastUpdatedby] NVARCHAR(100),
    [LastUpdatedon] DATETIME,
    [RowNo] INT,
    [Rebate87A] FLOAT,
    [PrvEmpAmt] FLOAT,
    [TotTaxDed] FLOAT,
    [PrvTaxDed] FLOAT,
    [PanFur] NVARCHAR(255),
    [fld337A] FLOAT,
    [RecordFlag] NVARCHAR(255),
    [IsStandardDeduction] BIT,
    [HPIncome] FLOAT,
    [OtherSource1922B] FLOAT,
    [regime115BAC] NVARCHAR(255),
    [Pensionid] VARCHAR(50),
    [PensionKey] NVARCHAR(255),
    [sd_Fvu_lineno] FLOAT,
    [sd_fvu_sdno] FLOAT,
    [sd_status] FLOAT,
    [sd_record_status] NVARCHAR(255),
    [Allowance] FLOAT,
    [CapVI] FLOAT,
    [OTH] FLOAT,
    [PanUpdateFlag] NVARCHAR(255),
    [PanCountUpdate] FLOAT,
    [fld6II] FLOAT,
    [FVUMode] NVARCHAR(255),
    [Fld388A] FLOAT DEFAULT 0,
    [SalaryKey] NVARCHAR(255),
    [section] NVARCHAR(255),
    [PanNoRv] NVARCHAR(255)
)
GO

CREATE TABLE [GratuityAllowancesRevised] (
    [salaryid] VARCHAR(50),
    [Orgid] VARCHAR(50),
    [RowID] VARCHAR(50),
    [Finyear] INT,
    [ExemptSection] NVARCHAR(255),
    [Section] NVARCHAR(255),
    [AllDesc] NVARCHAR(255),
    [AllAmt] FLOAT,
    [RecordFlag] VARCHAR(1)
)
GO

CREATE TABLE [ScheduleSSalaryDetailRevised] (
    [ScheduleSId] VARCHAR(50),
    [PeriodTypeID] INT,
    [BasicSalary] DECIMAL(18,2),
    [CommissionTurnoverPercentage] DECIMAL(18,4),
    [DearnessAllowanceInTerms] DECIMAL(18,2),
    [Total] DECIMAL(18,2),
    [TaxableEntAllowance] DECIMAL(18,2),
    [ID] VARCHAR(50) NOT NULL,
    [CreatedBy] NVARCHAR(100),
    [CreatedDate] DATETIME,
    [UpdatedBy] NVARCHAR(100),
    [UpdatedDate] DATETIME,
    [DearnessAllowanceNotInTerms] DECIMAL(18,2),
    [CommissionFixed] DECIMAL(18,2),
    [Bonus] DECIMAL(18,2),
    [AdvanceSalary] DECIMAL(18,2),
    [ArrearsOfSalary] DECIMAL(18,2),
    [LeaveSalaryBeforeRetirement] DECIMAL(18,2),
    [AnyOtherSalary] DECIMAL(18,2),
    [TotalRFA] DECIMAL(18,2),
    PRIMARY KEY ([ID])
)
GO

CREATE TABLE [DDTransactionTempReport2013] (
    [Orgid] VARCHAR(50),
    [Transactionid] VARCHAR(50),
    [Challanid] VARCHAR(50),
    [DeducteeId] VARCHAR(50),
    [SectionCode] NVARCHAR(255),
    [Finyear] INT,
    [RecState] TINYINT,
    [RecordType] TINYINT,
    [posted] NVARCHAR(255),
    [DatePosted] DATETIME,
    [Option1] NVARCHAR(255),
    [PaymentAmount] FLOAT,
    [DateTaxDeducted] DATETIME,
    [DateAmountPaid] DATETIME,
    [BookEntry] BIT,
    [SurchargeCheck] BIT,
    [TDSRateOriginal] DECIMAL(18,4),
    [SurchargeRateOriginal] DECIMAL(18,4),
    [ECRateOriginal] DECIMAL(18,4),
    [SHECRateOriginal] DECIMAL(18,4),
    [TDSRateUser] DECIMAL(18,4),
    [SurchargeRateUser] DECIMAL(18,4),
    [ECRateUser] DECIMAL(18,4),
    [SHECRateUser] DECIMAL(18,4),
    [TDSAmtOriginal] FLOAT,
    [SurchargeAmtOriginal] FLOAT,
    [ECAmtOriginal] FLOAT,
    [SHECAmtOriginal] FLOAT,
    [TotalAmtOriginal] FLOAT,
    [TDSAmtUser] FLOAT,
    [SurchargeAmtUser] FLOAT,
    [ECAmtUser] FLOAT,
    [SHECAmtUser] FLOAT,
    [TotalAmtUser] FLOAT,
    [Interest] FLOAT,
    [PaymentDesc] NVARCHAR(255),
    [FormCode] NVARCHAR(255),
    [ExpenseCapitalOutgo] FLOAT,
    [AmtTaxDeductedPresRate] FLOAT,
    [AmtTaxDeductedLessPresRate] FLOAT,
    [TotalTaxDeductedorCollected] FLOAT,
    [TotalTaxdeposited] FLOAT,
    [ReasonforNonDeduction] NVARCHAR(255),
    [TotalValueofPurchase] FLOAT,
    [FlagRevised] TINYINT,
    [Flagtype] TINYINT,
    [CreatedBy] NVARCHAR(100),
    [Createdon] DATETIME,
    [LastUpdatedBy] NVARCHAR(100),
    [LastUpdatedOn] DATETIME,
    [ReportStatus] INT,
    [Reliefreturn] INT,
    [Annuxre] NVARCHAR(255),
    [DDqtr] FLOAT,
    [DD_status_indicator] FLOAT,
    [RecordFlag] NVARCHAR(255),
    [DTAmtFlag] NVARCHAR(255),
    [PanUpdateFlag] NVARCHAR(255),
    [TorgRate] FLOAT,
    [DDTypeT] FLOAT,
    [DDNameT] NVARCHAR(255),
    [PanCountUpdate] FLOAT,
    [SurCheck2] BIT,
    [SurCheck3] BIT,
    [CertificateNo] VARCHAR(20),
    [TDSDTAARate] VARCHAR(1),
    [Natureofremittance] VARCHAR(3),
    [UNIACKNO] VARCHAR(15),
    [CountryMade] VARCHAR(3),
    [DD_Fvu_lineno] FLOAT DEFAULT 0,
    [DD_FVU_ch_sequenceno] FLOAT DEFAULT 0,
    [DD_FVU_dd_sequenceno] FLOAT DEFAULT 0,
    [BulkUpdFlag] FLOAT DEFAULT 0,
    [EmailId] VARCHAR(100),
    [DedAddress] VARCHAR(150),
    [DedContact] VARCHAR(15),
    [DedTIN] VARCHAR(25),
    [FVUMode] VARCHAR(2),
    [PermanentEstablishment] VARCHAR(2),
    [IsDeducteeResident] VARCHAR(2),
    [AmtPaidExeedOneCrore] FLOAT DEFAULT 0,
    [AmtPaidExeedTwentyLakh] FLOAT DEFAULT 0,
    [IsNotFiledThreePreceeding] VARCHAR(10) DEFAULT 'N',
    [SurCheck4] BIT DEFAULT 0,
    [SurCheck5] BIT DEFAULT 0,
    [IsTDSliable27EQ] BIT,
    [TaxCollectible206C] BIT,
    [TaxDeductible206C] BIT,
    [NonFiler206AB_CCA] BIT,
    [IsNewRegime] BIT,
    [DefaultDPNRates] INT,
    [LRSRemittance] BIT,
    [IsThreshHold] INT,
    [DownloadUrl] NVARCHAR(MAX),
    [IsGrossedUp] BIT,
    [IsTotalAmountDeposited] VARCHAR(1),
    [ActualConsoAmt] FLOAT,
    [UniqueIdForm121] NVARCHAR(255)
)
GO

CREATE TABLE [DDTransactionTempReport] (
    [Orgid] VARCHAR(50),
    [Transactionid] VARCHAR(50),
    [Challanid] VARCHAR(50),
    [DeducteeId] VARCHAR(50),
    [SectionCode] NVARCHAR(255),
    [Finyear] INT,
    [RecState] TINYINT,
    [RecordType] TINYINT,
    [posted] NVARCHAR(255),
    [DatePosted] DATETIME,
    [Option1] NVARCHAR(255),
    [PaymentAmount] FLOAT,
    [DateTaxDeducted] DATETIME,
    [DateAmountPaid] DATETIME,
    [BookEntry] BIT,
    [SurchargeCheck] BIT,
    [TDSRateOriginal] DECIMAL(18,4),
    [SurchargeRateOriginal] DECIMAL(18,4),
    [ECRateOriginal] DECIMAL(18,4),
    [SHECRateOriginal] DECIMAL(18,4),
    [TDSRateUser] DECIMAL(18,4),
    [SurchargeRateUser] DECIMAL(18,4),
    [ECRateUser] DECIMAL(18,4),
    [SHECRateUser] DECIMAL(18,4),
    [TDSAmtOriginal] FLOAT,
    [SurchargeAmtOriginal] FLOAT,
    [ECAmtOriginal] FLOAT,
    [SHECAmtOriginal] FLOAT,
    [TotalAmtOriginal] FLOAT,
    [TDSAmtUser] FLOAT,
    [SurchargeAmtUser] FLOAT,
    [ECAmtUser] FLOAT,
    [SHECAmtUser] FLOAT,
    [TotalAmtUser] FLOAT,
    [Interest] FLOAT,
    [PaymentDesc] NVARCHAR(255),
    [FormCode] NVARCHAR(255),
    [ExpenseCapitalOutgo] FLOAT,
    [AmtTaxDeductedPresRate] FLOAT,
    [AmtTaxDeductedLessPresRate] FLOAT,
    [TotalTaxDeductedorCollected] FLOAT,
    [TotalTaxdeposited] FLOAT,
    [ReasonforNonDeduction] NVARCHAR(255),
    [TotalValueofPurchase] FLOAT,
    [FlagRevised] TINYINT,
    [Flagtype] TINYINT,
    [CreatedBy] NVARCHAR(100),
    [Createdon] DATETIME,
    [LastUpdatedBy] NVARCHAR(100),
    [LastUpdatedOn] DATETIME,
    [ReportStatus] INT,
    [Reliefreturn] INT,
    [Annuxre] NVARCHAR(255),
    [DDqtr] FLOAT,
    [DD_status_indicator] FLOAT,
    [RecordFlag] VARCHAR(1) DEFAULT 'O',
    [DTAmtFlag] VARCHAR(2) DEFAULT 'O',
    [PanUpdateFlag] VARCHAR(2) DEFAULT 'O',
    [TorgRate] FLOAT DEFAULT 0,
    [DDTypeT] FLOAT DEFAULT 0,
    [DDNameT] VARCHAR(80),
    [PanCountUpdate] FLOAT DEFAULT 0,
    [SurCheck2] BIT DEFAULT 0,
    [SurCheck3] BIT DEFAULT 0,
    [TDSAmtuserLessPres] FLOAT,
    [SurAmtuserLessPres] FLOAT,
    [EcessAmtUserLessPres] FLOAT,
    [SHECAmtUserLessPres] FLOAT,
    [TDSRateUserLessPres] DECIMAL(18,4),
    [SurRateUserLessPres] DECIMAL(18,4),
    [EcessRateUserLessPres] DECIMAL(18,4),
    [SHECRateUserLessPres] DECIMAL(18,4),
    [TDSRateOrgLessPres] DECIMAL(18,4),
    [SurRateOrgLessPres] DECIMAL(18,4),
    [EcessRateOrgLessPres] DECIMAL(18,4),
    [SHECRateOrgLessPres] DECIMAL(18,4),
    [TDSAmtOrgLessPres] FLOAT,
    [SurAmtOrgLessPres] FLOAT,
    [EcessAmtOrgLessPres] FLOAT,
    [SHECAmtOrgLessPres] FLOAT,
    [DD_Fvu_lineno] FLOAT,
    [DD_FVU_ch_sequenceno] FLOAT,
    [DD_FVU_dd_sequenceno] FLOAT,
    [DD_fvu_returnver] FLOAT,
    [BulkUpdFlag] FLOAT DEFAULT 0,
    [FVUMode] VARCHAR(2) DEFAULT 'O',
    [oldtransactionid] VARCHAR(50)
)
GO

CREATE TABLE [EmployeeMaster] (
    [OrgID] VARCHAR(50),
    [DeducteeID] VARCHAR(50),
    [DeducteeCode] INT,
    [LastName] NVARCHAR(255),
    [FirstName] NVARCHAR(255),
    [MiddleName] NVARCHAR(255),
    [FlatNo] NVARCHAR(255),
    [Premises] NVARCHAR(255),
    [Road] NVARCHAR(255),
    [Area] NVARCHAR(255),
    [city] NVARCHAR(255),
    [State] INT,
    [PinCode] INT,
    [PAN] NVARCHAR(255),
    [DateofJoining] DATETIME,
    [RetirementDate] DATETIME,
    [DateofBirth] DATETIME,
    [Gender] INT,
    [FatherName] NVARCHAR(255),
    [EmailId] NVARCHAR(255),
    [Designation] NVARCHAR(255),
    [Occupation] NVARCHAR(255),
    [RecptType] VARCHAR(50),
    [CreatedBy] NVARCHAR(100),
    [CreatedOn] DATETIME,
    [LastUpdatedBy] NVARCHAR(100),
    [LastUpdatedOn] DATETIME,
    [RecState] INT,
    [DeducteeType] INT,
    [PanRefNumber] NVARCHAR(255),
    [AutoNumber] INT,
    [RecordFlag] VARCHAR(1) DEFAULT 'O',
    [PanUpdateFlag] VARCHAR(2),
    [DNameFlag] VARCHAR(2),
    [PanvalidFlag] BIT DEFAULT 0,
    [PanCountUpdate] FLOAT DEFAULT 0,
    [FlagPanVerify] FLOAT DEFAULT 0,
    [TraceDBName] VARCHAR(180),
    [DedAddress] VARCHAR(150),
    [DedContact] VARCHAR(15),
    [DedTIN] VARCHAR(25),
    [PermanentEstablishment] VARCHAR(2),
    [IsDeducteeResident] VARCHAR(2),
    [SpeciNonSpeci] NVARCHAR(255),
    [EMPCODE] NVARCHAR(50),
    [DedISDCode] NVARCHAR(255),
    [D_EmpRefNumPPO] NVARCHAR(255)
)
GO

CREATE TABLE [DeducteeMasterTTemp] (
    [OrgID] VARCHAR(50),
    [DeducteeID] VARCHAR(50),
    [DeducteeCode] INT,
    [LastName] NVARCHAR(255),
    [FirstName] NVARCHAR(255),
    [MiddleName] NVARCHAR(255),
    [FlatNo] NVARCHAR(255),
    [Premises] NVARCHAR(255),
    [Road] NVARCHAR(255),
    [Area] NVARCHAR(255),
    [city] NVARCHAR(255),
    [State] INT,
    [PinCode] INT,
    [PAN] NVARCHAR(255),
    [DateofJoining] DATETIME,
    [RetirementDate] DATETIME,
    [DateofBirth] DATETIME,
    [Gender] INT,
    [FatherName] NVARCHAR(255),
    [EmailId] NVARCHAR(255),
    [Designation] NVARCHAR(255),
    [Occupation] NVARCHAR(255),
    [RecptType] VARCHAR(50),
    [CreatedBy] NVARCHAR(100),
    [CreatedOn] DATETIME,
    [LastUpdatedBy] NVARCHAR(100),
    [LastUpdatedOn] DATETIME,
    [RecState] INT,
    [DeducteeType] INT,
    [PanRefNumber] NVARCHAR(255),
    [AutoNumber] INT,
    [RecordFlag] VARCHAR(1) DEFAULT 'O',
    [PanUpdateFlag] VARCHAR(2),
    [DNameFlag] VARCHAR(2),
    [PanvalidFlag] BIT DEFAULT 0,
    [PanCountUpdate] FLOAT DEFAULT 0,
    [FlagPanVerify] FLOAT DEFAULT 0,
    [TraceDBName] VARCHAR(180),
    [DedAddress] VARCHAR(150),
    [DedContact] VARCHAR(15),
    [DedTIN] VARCHAR(25),
    [PermanentEstablishment] VARCHAR(2),
    [IsDeducteeResident] VARCHAR(2),
    [SpeciNonSpeci] NVARCHAR(255),
    [EMPCODE] NVARCHAR(50),
    [DedISDCode] NVARCHAR(255),
    [D_EmpRefNumPPO] NVARCHAR(255)
)
GO
