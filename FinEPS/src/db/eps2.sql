-- eps2.mdb: the empty company template beside FinEPS.exe; frmNewCompany copies it to
-- <folder>\<Abbr>.mdb for each new company (constr.ConnectDB).
-- Plainest working form, written from the SQL the program sends: every table and column the code
-- reads or writes. On Linux the build runs this script through sqlite3 and the replacement
-- System.Data.OleDb (stubs/OleDb) reads the file.
-- Declared types, as that replacement maps them:
--   INTEGER  Access Long/Integer, read as Int32; an ID is INTEGER PRIMARY KEY AUTOINCREMENT
--            (the autonumber: SQLite fills it and SELECT @@IDENTITY returns it)
--   DOUBLE   Access Double/Currency and numbers with decimals, read as Double
--   DATETIME dates, stored as text 'yyyy-MM-dd HH:mm:ss', read as DateTime
--   YESNO    Access Yes/No, stored 0/1, read as Boolean
--   TEXT     Access Text/Memo, read as String
-- The amounts converted and redeemed start at 0, as an Access number field does.
-- The rows at the end are those the code reads as given and no screen writes.

CREATE TABLE AdjOnEarning (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    AdjustmentAmt DOUBLE,
    MonthId INTEGER,
    QuarterId INTEGER,
    ShortDesc TEXT,
    YearId INTEGER,
    JournalId TEXT,
    Period TEXT
);

CREATE TABLE BRSRevised (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    OrdShareID INTEGER,
    RevisedAmt DOUBLE,
    RevisionType INTEGER,
    ShareAvailableAmt DOUBLE,
    ShareID INTEGER,
    ShareType INTEGER,
    TransID INTEGER
);

CREATE TABLE DivPaymentDetails (
    Id INTEGER PRIMARY KEY AUTOINCREMENT,
    MonthId INTEGER,
    PayamentAmt DOUBLE,
    PayBondDiscount DOUBLE,
    QuarterId INTEGER,
    ShareId INTEGER,
    TransId INTEGER,
    TypeOfTransaction INTEGER,
    YearId INTEGER,
    TypeOfShare INTEGER
);

CREATE TABLE DivPaymentDisLSMonthly (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    DividentAmt DOUBLE,
    DivPaymentMainID INTEGER,
    LsAmt DOUBLE,
    LSId INTEGER,
    MonthId INTEGER,
    QuarterId INTEGER,
    YearId INTEGER
);

CREATE TABLE DivPaymentLSMonthly (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    DividentAmt DOUBLE,
    DivPaymentMainID INTEGER,
    LsAmt DOUBLE,
    LSId INTEGER,
    MonthId INTEGER,
    QuarterId INTEGER,
    YearId INTEGER
);

CREATE TABLE DivPaymentMain (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    SubCategoryID INTEGER,
    YearID INTEGER
);

CREATE TABLE DivPaymentPSMonthly (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    DividentAmt DOUBLE,
    DivPaymentMainID INTEGER,
    MonthId INTEGER,
    PrefShareAmt DOUBLE,
    PrefShareId INTEGER,
    QuarterId INTEGER,
    YearId INTEGER
);

CREATE TABLE ImpactOfRevise (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    IssueDate DATETIME,
    MainID INTEGER,
    ShareID INTEGER,
    ShareImpact INTEGER,
    SubID INTEGER
);

CREATE TABLE LoanStock (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    AmtConverted DOUBLE DEFAULT 0,
    AmtRedemption DOUBLE DEFAULT 0,
    ExpiryDate DATETIME,
    FaceValue DOUBLE,
    Interest DOUBLE,
    IssueDate DATETIME,
    LoanStockBalance DOUBLE,
    Redeemable YESNO,
    Remarks TEXT,
    SubCategoryID INTEGER,
    TypeOfShareID INTEGER
);

CREATE TABLE LoanStockRatio (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    ConvEndDate DATETIME,
    ConvFrom DOUBLE,
    ConvStartDate DATETIME,
    ConvTo DOUBLE,
    LoanStockID INTEGER
);

CREATE TABLE LoanStockRedemption (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    LoanStockID INTEGER,
    NoOfLoanStock DOUBLE,
    TransDate DATETIME,
    TypeOfShareID INTEGER,
    YearID INTEGER
);

CREATE TABLE LoanStockRevisedRatio (
    LoanStockID INTEGER,
    LoanStockRatioID INTEGER,
    OrdinaryShareID INTEGER,
    PreviousConvTo DOUBLE,
    RevisedFrom DOUBLE,
    RevisedTo DOUBLE,
    RevisionType INTEGER
);

CREATE TABLE LoanStockTrans (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    LoanStockID INTEGER,
    MethodOfComputation INTEGER,
    NoOfLSShares DOUBLE,
    NoOfOrdShares DOUBLE,
    PeriodYearId INTEGER,
    TransDate DATETIME,
    TypeOfShareID INTEGER,
    ActualConvRatioFrom DOUBLE,
    ActualConvRatioTo DOUBLE,
    LSRatioID INTEGER
);

CREATE TABLE MainCategory (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    Name TEXT
);

CREATE TABLE MarketPriceDaily (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    MarketPrice DOUBLE,
    PriceDate DATETIME,
    TradingDay YESNO
);

CREATE TABLE MarketPriceWeekly (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    MarketPrice DOUBLE,
    WeekStart DATETIME
);

CREATE TABLE OperationProfitOrLoss (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    MonthId INTEGER,
    ProfitCon DOUBLE,
    ProfitDcon DOUBLE,
    QuarterId INTEGER,
    YearId INTEGER,
    Total DOUBLE
);

CREATE TABLE OptionExercisePrice (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    DateFrom DATETIME,
    DateTo DATETIME,
    OptionID INTEGER,
    OrdShareID INTEGER,
    Price DOUBLE
);

CREATE TABLE OptionPriceRevised (
    OptionExercisePriceID INTEGER,
    OptionID INTEGER,
    OrdinaryShareID INTEGER,
    PreviousConvPrice DOUBLE,
    RevisedPrice DOUBLE,
    RevisionType INTEGER
);

CREATE TABLE OptionRatio (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    ConvEndDate DATETIME,
    ConvFrom DOUBLE,
    ConvStartDate DATETIME,
    ConvTo DOUBLE,
    OptionID INTEGER
);

CREATE TABLE OptionRatioRevised (
    OptionID INTEGER,
    OptionRatioID INTEGER,
    OrdinaryShareID INTEGER,
    PreviousConvTo DOUBLE,
    RevisedFrom DOUBLE,
    RevisedTo DOUBLE,
    RevisionType INTEGER
);

CREATE TABLE OptionRedemption (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    NoOfOption DOUBLE,
    OptionID INTEGER,
    TransDate DATETIME,
    TypeOfShareID INTEGER
);

CREATE TABLE Options (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    AmtConverted DOUBLE DEFAULT 0,
    AmtRedemption DOUBLE DEFAULT 0,
    ExpiryDate DATETIME,
    IssueDate DATETIME,
    NoOfOption DOUBLE,
    OptionBalance DOUBLE,
    SubCategoryID INTEGER,
    TypeOfShareID INTEGER
);

CREATE TABLE OptionTrans (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    AntiDilution INTEGER,
    MethodOfComputation INTEGER,
    NoOfCovOption DOUBLE,
    NoOfOrdShares DOUBLE,
    OptionID INTEGER,
    OptionsRatioId INTEGER,
    TransDate DATETIME,
    TypeOfShareID INTEGER,
    ActualConvRatioFrom DOUBLE,
    ActualConvRatioTo DOUBLE
);

CREATE TABLE OptionTransHistoryExcercisePrice (
    OptionID INTEGER,
    OptionTransID INTEGER,
    Price DOUBLE
);

CREATE TABLE OrdShare (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    CumRightPrice DOUBLE,
    ExpiryDate DATETIME,
    IssueDate DATETIME,
    IssuePrice DOUBLE,
    NoOfShares DOUBLE,
    PaymentMethod INTEGER,
    Remark TEXT,
    SubCategoryID INTEGER,
    TypeOfShareID INTEGER
);

CREATE TABLE PaymentMethod (
    PaymentAmount DOUBLE,
    PaymentDate DATETIME,
    ShareID INTEGER
);

CREATE TABLE PeriodMonth (
    Id INTEGER PRIMARY KEY AUTOINCREMENT,
    Description TEXT,
    EndDate DATETIME,
    NoOfDays INTEGER,
    QuarterId INTEGER,
    StartDate DATETIME,
    YearID INTEGER
);

CREATE TABLE PeriodQuarter (
    Id INTEGER PRIMARY KEY AUTOINCREMENT,
    Description TEXT,
    EndDate DATETIME,
    NoOfDays INTEGER,
    ReportDate DATETIME,
    StartDate DATETIME,
    YearID INTEGER
);

CREATE TABLE PeriodYear (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    Description TEXT,
    EndDate DATETIME,
    FiscalYear TEXT,
    NoOfDays INTEGER,
    ReportDate DATETIME,
    StartDate DATETIME,
    TaxRate DOUBLE
);

CREATE TABLE PrefRedemption (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    NoOfPrefShares DOUBLE,
    PresShareID INTEGER,
    TransDate DATETIME,
    TypeOfShareID INTEGER,
    YearID INTEGER
);

CREATE TABLE PrefRevisedRatio (
    OrdinaryShareID INTEGER,
    PrefShareID INTEGER,
    PreviousConvTo DOUBLE,
    RevisedFrom DOUBLE,
    RevisedTo DOUBLE,
    RevisionType INTEGER,
    PrefShareRatioID INTEGER
);

CREATE TABLE PrefShare (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    AmtConverted DOUBLE DEFAULT 0,
    AmtRedemption DOUBLE DEFAULT 0,
    Dividend DOUBLE,
    ExpiryDate DATETIME,
    IssueDate DATETIME,
    IssuePrice DOUBLE,
    NoOfShares DOUBLE,
    PrefShareBalance DOUBLE,
    Redeemable YESNO,
    Remarks TEXT,
    SubCategoryID INTEGER,
    TypeOfShareID INTEGER
);

CREATE TABLE PrefShareRatio (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    ConvEndDate DATETIME,
    ConvRateFrom DOUBLE,
    ConvRateTo DOUBLE,
    ConvStartDate DATETIME,
    PrefShareID INTEGER
);

CREATE TABLE PrefTrans (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    MethodOfComputation INTEGER,
    NoOfOrdShares DOUBLE,
    NoOfPrefShares DOUBLE,
    PeriodYearId INTEGER,
    PresShareID INTEGER,
    TransDate DATETIME,
    TypeOfShareID INTEGER,
    ActualConvRatioFrom DOUBLE,
    ActualConvRatioTo DOUBLE,
    PrefShareRatioId INTEGER
);

CREATE TABLE Securities (
    Description TEXT,
    formCode TEXT,
    GroupCode TEXT
);

CREATE TABLE SecuritiesTrans (
    DeleteAction YESNO,
    formCode TEXT,
    GroupID INTEGER,
    SaveAction YESNO,
    UpdateAction YESNO,
    ViewAction YESNO
);

CREATE TABLE ShareRevisionOption (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    OptionID INTEGER,
    OptionsExecPrice DOUBLE,
    OptionsFrom DOUBLE,
    OptionsIssueDate DATETIME,
    OptionsMktPrice DOUBLE,
    OptionsSubCatID INTEGER,
    OptionsTo DOUBLE,
    OrdShareID INTEGER,
    RevisionType INTEGER
);

CREATE TABLE ShareRevisionOrd (
    OrdShareFrom DOUBLE,
    OrdShareID INTEGER,
    OrdShareTo DOUBLE,
    RevisionType INTEGER
);

CREATE TABLE ShareRevisionPref (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    OrdShareID INTEGER,
    PrefShareFrom DOUBLE,
    PrefShareTo DOUBLE,
    PrefSubCatID INTEGER,
    RevisionType INTEGER
);

CREATE TABLE ShareRevisionWarrant (
    OrdShareID INTEGER,
    RevisionType INTEGER,
    WarrantExecPrice DOUBLE,
    WarrantFrom DOUBLE,
    WarrantMktPrice DOUBLE,
    WarrantSubCatID INTEGER,
    WarrantTo DOUBLE
);

CREATE TABLE ShareRevisonLS (
    LSFrom DOUBLE,
    LSSubCatID INTEGER,
    LSTo DOUBLE,
    OrdShareID INTEGER,
    RevisionType INTEGER
);

CREATE TABLE SubCategory (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    Description TEXT,
    MainCategoryID INTEGER,
    Name TEXT,
    NewCategory INTEGER
);

CREATE TABLE Systems (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    Accountant TEXT,
    Address1 TEXT,
    Address2 TEXT,
    Address3 TEXT,
    CompanyName TEXT,
    CompanyNo TEXT,
    DataLock YESNO,
    DeleteCutOffDate DATETIME,
    EPS TEXT,
    Exercutive TEXT,
    FaxNo TEXT,
    ImpactOfRIonConvertibleSecurities INTEGER,
    ImpactOfRISplitPeriod INTEGER,
    LatestLockYearID INTEGER,
    LatestNonLockYearDate DATETIME,
    MarketPriceType INTEGER,
    maxyear INTEGER,
    minyear INTEGER,
    MrkPriceCalMethod INTEGER,
    Postcode TEXT,
    SourceRef INTEGER,
    State TEXT,
    TelephoneNo TEXT,
    TypeOfShareId INTEGER
);

CREATE TABLE TypeOfShare (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    Name TEXT
);

CREATE TABLE UserGroup (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    GroupName TEXT
);

CREATE TABLE UserSetup (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    GroupID INTEGER,
    UserID TEXT,
    UserName TEXT,
    UserPassword TEXT
);

-- The one Systems row. EPS = 'EPS' marks a company file (frmEPSRestore, frmNetwork); CompanyName
-- is set by frmNewCompany. frmSplashLogin reads DataLock (no lock yet). frmMDI reads
-- DeleteCutOffDate and TypeOfShareId, which no revision has set yet (clsReviseBtnFunction resets
-- them to 1 Jan 1753 and 0 in the same way), and minyear/maxyear, whose range follows the code's
-- own limits #1/1/1799# and 31 Dec 2999. GetSystemSettings and SystemSettingsFrm read the option
-- codes, 0 being the first choice of each.
INSERT INTO Systems(ID, EPS, CompanyName, DataLock, LatestLockYearID, LatestNonLockYearDate,
    DeleteCutOffDate, TypeOfShareId, minyear, maxyear, MarketPriceType, SourceRef,
    MrkPriceCalMethod, ImpactOfRIonConvertibleSecurities, ImpactOfRISplitPeriod)
VALUES(1, 'EPS', '', 0, 0, '1888-01-01 00:00:00', '1753-01-01 00:00:00', 0, 1799, 2999, 0, 0, 0, 0, 0);

-- The admin user of the System Administrator group. frmNewCompany reads UserID 'admin' and then
-- stores the password it was given (UserPassword starts empty).
INSERT INTO UserGroup(ID, GroupName) VALUES(1, 'System Administrator');
INSERT INTO UserSetup(ID, UserID, UserPassword, UserName, GroupID) VALUES(1, 'admin', '', 'admin', 1);

-- The rights, one code per screen: mdlMenu, frmMDI and LoginAction look each code up, and the
-- User Group screen lists them by GroupCode (Setup, Securities, Issuance, Conversion, Transaction,
-- Report, as the menu groups them) with the help topic of the screen as Description.
INSERT INTO Securities(formCode, Description, GroupCode) VALUES
    ('FinancialYear', 'Financial Year Setup', 'Setup'),
    ('CompanyProfile', 'Company Profile', 'Setup'),
    ('SubCategory', 'Subcategories of Securities Setup', 'Setup'),
    ('System', 'System Setting', 'Setup'),
    ('SysStgforImpactofBonusElement', 'System setting for impact of Bonus Element', 'Setup'),
    ('DataLock', 'Data Lock', 'Setup'),
    ('SysBackup', 'System Back Up', 'Setup'),
    ('SysRestore', 'System Restore', 'Setup'),
    ('DeleteComp', 'Delete Company', 'Setup'),
    ('UserGroup', 'User Group Entry', 'Securities'),
    ('UserSetup', 'User Setup', 'Securities'),
    ('FullMrkPrice', 'Full Market Price', 'Issuance'),
    ('BonusIssue', 'Bonus Issue', 'Issuance'),
    ('ShareBuyback', 'Share Buy Back/Resale Treasury Share', 'Issuance'),
    ('ShareSplit', 'Share Split', 'Issuance'),
    ('ReverseSSplit', 'Reverse Share Split', 'Issuance'),
    ('Acquisition', 'Biz Combination Acquisition', 'Issuance'),
    ('RightIssue', 'Right Issue', 'Issuance'),
    ('ConPrefShare', 'Issue convertible preference share', 'Issuance'),
    ('NonPrefShare', 'Issue of Non Convertible Preference Share', 'Issuance'),
    ('IssueLs', 'Issue Convertible Loan Stock', 'Issuance'),
    ('IssueOp', 'Issue of option', 'Issuance'),
    ('IssueWr', 'Issue of Warrant', 'Issuance'),
    ('PrefConvert', 'Preference Share Conversion', 'Conversion'),
    ('PrefRedempt', 'Preference Share Redemption', 'Conversion'),
    ('LSConvert', 'Loan Stock Conversion', 'Conversion'),
    ('LSRedempt', 'Loan Stock Redemption', 'Conversion'),
    ('OpConvert', 'Option Conversion', 'Conversion'),
    ('OpRedemp', 'Option Lapse', 'Conversion'),
    ('WrConvert', 'Warrant Conversion', 'Conversion'),
    ('WrLapse', 'Warrant Lapse', 'Conversion'),
    ('PayDiv', 'Dividend / Interest Expenses / Bond Discount Schedule', 'Transaction'),
    ('ProLossDataEntry', 'Net Profit and Loss Data Entry', 'Transaction'),
    ('Adjustment', 'EPS adjustments on Earnings', 'Transaction'),
    ('MrkPrice', 'Daily Market Price Data Input', 'Transaction'),
    ('EPSReport', 'Earnings Per Share Report', 'Report'),
    ('MarketPriceReport', 'Market Price Listing Report', 'Report'),
    ('ExerciseReport', 'Details of Option/Warrant Exercise', 'Report'),
    ('MovementReport', 'Movement in option/warrant', 'Report'),
    ('OtherListingReport', 'FinEPS Other Listing Report', 'Report');

-- Full rights for the System Administrator group on every code, and on Contigently, which
-- ContigentlyShare looks up through LoginAction although no screen lists it.
INSERT INTO SecuritiesTrans(formCode, GroupID, SaveAction, UpdateAction, DeleteAction, ViewAction)
    SELECT formCode, 1, 1, 1, 1, 1 FROM Securities;
INSERT INTO SecuritiesTrans(formCode, GroupID, SaveAction, UpdateAction, DeleteAction, ViewAction)
    VALUES('Contigently', 1, 1, 1, 1, 1);

-- The main categories the code selects by number (subCategoryFrm, clsLibrary.ShowSubMain and the
-- issue screens): 1 ordinary, 2 convertible preference, 3 loan stock, 4 option, 5 warrant,
-- 6 non convertible preference; 7 is left out of every list.
INSERT INTO MainCategory(ID, Name) VALUES
    (1, 'Ordinary Share'),
    (2, 'Convertible Preference Share'),
    (3, 'Convertible Loan Stock'),
    (4, 'Option'),
    (5, 'Warrant'),
    (6, 'Non Convertible Preference Share'),
    (7, 'Contingently Issuable Share');

-- The one ordinary-share subcategory: the ordinary issue screens select it from main category 1,
-- which subCategoryFrm never adds to, and NewCategory = 0 keeps it from being changed.
INSERT INTO SubCategory(ID, Name, Description, MainCategoryID, NewCategory)
    VALUES(1, 'Ordinary Share', 'Ordinary Share', 1, 0);

-- The types of issue and transaction the code stores as TypeOfShareID and names by joining here.
INSERT INTO TypeOfShare(ID, Name) VALUES
    (1, 'Full Market Price'),
    (2, 'Bonus Issue'),
    (3, 'Share Buy Back/Resale Treasury Share'),
    (4, 'Share Split'),
    (5, 'Reverse Share Split'),
    (7, 'Biz Combination Acquisition'),
    (8, 'Right Issue'),
    (9, 'Convertible Preference Share'),
    (10, 'Preference Share Conversion'),
    (11, 'Convertible Loan Stock'),
    (12, 'Loan Stock Conversion'),
    (13, 'Option Conversion'),
    (14, 'Warrant Conversion'),
    (15, 'Option'),
    (16, 'Warrant'),
    (17, 'Non Convertible Preference Share'),
    (19, 'Contingently Issuable Share');
