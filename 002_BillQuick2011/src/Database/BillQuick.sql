-- BillQuick 2011: the schema of the program's data file (SQLite).
-- mdlGDatabase.fp_createNewFile (frmMain NewDatabase) reads this file to make a new data file.
-- Every table and column that the suite's code reads or writes through SQL, in plain form:
-- GUIDs are GUID, dates DATETIME, money and other fractions NUMERIC, Yes/No YESNO (-1/0); text compares without case, as in Jet.

CREATE TABLE AccountList (
    AccountID TEXT COLLATE NOCASE PRIMARY KEY,
    AccountName TEXT COLLATE NOCASE,
    AccountTypeID INTEGER,
    OpenBalance NUMERIC,
    OpenBalanceDate DATETIME,
    IsInActive YESNO,
    LastUpdated DATETIME,
    QBLinkID TEXT COLLATE NOCASE,
    PTLinkID TEXT COLLATE NOCASE,
    MYOBLinkID TEXT COLLATE NOCASE
);

CREATE TABLE AccountTypeList (
    AccountTypeID INTEGER PRIMARY KEY,
    AccountTypeName TEXT COLLATE NOCASE
);

CREATE TABLE Activity (
    ActivityID TEXT COLLATE NOCASE PRIMARY KEY,
    ActivityDescription TEXT COLLATE NOCASE,
    isInActive YESNO,
    QBLinkID TEXT COLLATE NOCASE,
    PTLinkID TEXT COLLATE NOCASE,
    MYOBLinkID TEXT COLLATE NOCASE
);

CREATE TABLE ActivityGroup (
    AGID TEXT COLLATE NOCASE PRIMARY KEY,
    AGDesc TEXT COLLATE NOCASE
);

CREATE TABLE APCreditUsed (
    APCreditUsedID INTEGER PRIMARY KEY AUTOINCREMENT,
    VendorID TEXT COLLATE NOCASE,
    VendorBillID GUID,
    PayBillTransactionID GUID,
    Amount NUMERIC
);

CREATE TABLE APTransactionDetails (
    APTransDetailID GUID PRIMARY KEY,
    APTransactionID GUID,
    TransactionDate DATETIME,
    TransactionType INTEGER,
    Ref TEXT COLLATE NOCASE,
    PayeeType INTEGER,
    PayeeID TEXT COLLATE NOCASE,
    IsCleared INTEGER,
    DebitAccountID TEXT COLLATE NOCASE,
    CreditAccountID TEXT COLLATE NOCASE,
    ThisAccountID TEXT COLLATE NOCASE,
    DebitAmount NUMERIC,
    CreditAmount NUMERIC,
    TransactionMemo TEXT COLLATE NOCASE,
    DueDate DATETIME,
    AccountLineID TEXT COLLATE NOCASE,
    AccountLineIDType INTEGER,
    VendorBillID GUID,
    ReconID GUID,
    CreatedOn DATETIME,
    LastUpdated DATETIME,
    LastUpdatedBy TEXT COLLATE NOCASE
);

CREATE TABLE APTransactionTable (
    APTransactionID GUID PRIMARY KEY,
    TransactionType INTEGER,
    Ref TEXT COLLATE NOCASE,
    PayeeID TEXT COLLATE NOCASE,
    PayeeType INTEGER,
    CheckID GUID,
    TransactionDate DATETIME,
    TransactionMemo TEXT COLLATE NOCASE,
    TransactionAmount NUMERIC,
    ParentAccountID TEXT COLLATE NOCASE,
    CreatedOn DATETIME,
    LastUpdated DATETIME,
    LastUpdatedBy TEXT COLLATE NOCASE
);

CREATE TABLE BillingScheduleDetail (
    BSDCounter GUID PRIMARY KEY,
    ProjectID TEXT COLLATE NOCASE,
    BSDBillNum TEXT COLLATE NOCASE,
    BSDAmount NUMERIC,
    BSDNotes TEXT COLLATE NOCASE,
    BSDDate DATETIME,
    TransactionID GUID,
    BSDStatus TEXT COLLATE NOCASE,
    calc_BSDNetBill NUMERIC
);

CREATE TABLE BQLicense (
    ProductCode TEXT COLLATE NOCASE PRIMARY KEY,
    LicKey TEXT COLLATE NOCASE,
    NumofUsers INTEGER,
    LastUpdated DATETIME
);

CREATE TABLE BQUsers (
    EmployeeID TEXT COLLATE NOCASE,
    Misc1 TEXT COLLATE NOCASE,
    Misc2 TEXT COLLATE NOCASE,
    LoginTime DATETIME
);

CREATE TABLE CheckDetails (
    CheckID GUID PRIMARY KEY,
    APTransactionID GUID,
    CheckNumber TEXT COLLATE NOCASE,
    CheckDate DATETIME,
    PayeeFullName TEXT COLLATE NOCASE,
    PayeeStreet1 TEXT COLLATE NOCASE,
    PayeeStreet2 TEXT COLLATE NOCASE,
    PayeeCity TEXT COLLATE NOCASE,
    PayeeState TEXT COLLATE NOCASE,
    PayeeZip TEXT COLLATE NOCASE,
    PayeeCountry TEXT COLLATE NOCASE,
    TransactionDate DATETIME,
    Amount NUMERIC,
    PrintStatus INTEGER,
    TaxIncluded YESNO,
    TaxAmountTotal NUMERIC,
    LastUpdated DATETIME,
    LastUpdatedBy TEXT COLLATE NOCASE
);

CREATE TABLE Client (
    ClientID TEXT COLLATE NOCASE PRIMARY KEY,
    ClientCompany TEXT COLLATE NOCASE,
    ClientFName TEXT COLLATE NOCASE,
    ClientLName TEXT COLLATE NOCASE,
    ClientMemo TEXT COLLATE NOCASE,
    ClientSince DATETIME,
    Status TEXT COLLATE NOCASE,
    CurrencyID GUID,
    MessageOnInvoice TEXT COLLATE NOCASE,
    QBLinkID TEXT COLLATE NOCASE,
    PTLinkID TEXT COLLATE NOCASE,
    MYOBLinkID TEXT COLLATE NOCASE
);

CREATE TABLE Company (
    CompanyID INTEGER PRIMARY KEY AUTOINCREMENT,
    CoName TEXT COLLATE NOCASE,
    CoAddress TEXT COLLATE NOCASE,
    CoAddress2 TEXT COLLATE NOCASE,
    CoCity TEXT COLLATE NOCASE,
    CoState TEXT COLLATE NOCASE,
    CoZip TEXT COLLATE NOCASE,
    CoCountry TEXT COLLATE NOCASE,
    CoPhone TEXT COLLATE NOCASE,
    CoFax TEXT COLLATE NOCASE,
    CoEmail TEXT COLLATE NOCASE,
    CoURL TEXT COLLATE NOCASE,
    CoEmployerID TEXT COLLATE NOCASE,
    CoTaxID TEXT COLLATE NOCASE,
    CoFYBeginDate DATETIME,
    CoFYEndDate DATETIME,
    ClosingDate DATETIME,
    MainServiceTax NUMERIC,
    MainExpenseTax NUMERIC,
    MessageOnInvoice TEXT COLLATE NOCASE,
    Other1 TEXT COLLATE NOCASE,
    Other2 TEXT COLLATE NOCASE,
    Other3 TEXT COLLATE NOCASE,
    Other4 TEXT COLLATE NOCASE,
    Other5 TEXT COLLATE NOCASE,
    CompanyLogo BLOB,
    LastUpdated DATETIME
);

CREATE TABLE Deposit (
    DepositTransactionID GUID PRIMARY KEY,
    ApTransactionID GUID,
    DepositToAccountID TEXT COLLATE NOCASE,
    DepositTotal NUMERIC,
    TransactionDate DATETIME,
    CreatedOn DATETIME,
    Lastupdated DATETIME,
    LastUpdatedBy TEXT COLLATE NOCASE
);

CREATE TABLE DepositDetails (
    DepositDetailTransactionID GUID PRIMARY KEY,
    DepositTransactionID GUID,
    APTransDetailID GUID,
    DepositFromAccountID TEXT COLLATE NOCASE,
    DepositorType INTEGER,
    Amount NUMERIC,
    TransactionDate DATETIME,
    CreatedOn DATETIME,
    Lastupdated DATETIME,
    LastUpdatedBy TEXT COLLATE NOCASE
);

CREATE TABLE Employee (
    EmployeeID TEXT COLLATE NOCASE PRIMARY KEY,
    EmpFName TEXT COLLATE NOCASE,
    EmpLName TEXT COLLATE NOCASE,
    EmpMI TEXT COLLATE NOCASE,
    EmpTitle TEXT COLLATE NOCASE,
    EmpCompany TEXT COLLATE NOCASE,
    EmpStreet TEXT COLLATE NOCASE,
    EmpStreet2 TEXT COLLATE NOCASE,
    EmpCity TEXT COLLATE NOCASE,
    EmpState TEXT COLLATE NOCASE,
    EmpZip TEXT COLLATE NOCASE,
    EmpCountry TEXT COLLATE NOCASE,
    EmpDepartment TEXT COLLATE NOCASE,
    EmpManager TEXT COLLATE NOCASE,
    Status TEXT COLLATE NOCASE,
    IsSub YESNO,
    BQUser YESNO,
    LoginID TEXT COLLATE NOCASE,
    EmpBillRate NUMERIC,
    EmpCostRate NUMERIC,
    EmpOTBillRate NUMERIC,
    EmpOTCostRate NUMERIC,
    OverheadFactor NUMERIC,
    EmpReminderOnOff YESNO,
    EmpReminderDate DATETIME,
    EmpReminderMessage TEXT COLLATE NOCASE,
    ReminderFor TEXT COLLATE NOCASE,
    EmpLoadReminder YESNO,
    EmpNextImpDate DATETIME,
    QBLinkID TEXT COLLATE NOCASE,
    PTLinkID TEXT COLLATE NOCASE,
    MYOBLinkID TEXT COLLATE NOCASE
);

CREATE TABLE EmployeeControl (
    EmployeeID TEXT COLLATE NOCASE,
    ControlType INTEGER,
    ControlID TEXT COLLATE NOCASE
);

CREATE TABLE EmployeeGroupDetail (
    EGID TEXT COLLATE NOCASE,
    EmployeeID TEXT COLLATE NOCASE
);

CREATE TABLE Expense (
    ExpID TEXT COLLATE NOCASE PRIMARY KEY,
    ExpDescription TEXT COLLATE NOCASE,
    QBLinkID TEXT COLLATE NOCASE,
    PTLinkID TEXT COLLATE NOCASE,
    MYOBLinkID TEXT COLLATE NOCASE
);

CREATE TABLE ExpenseLog (
    ELID GUID PRIMARY KEY,
    EmployeeID TEXT COLLATE NOCASE,
    ProjectID TEXT COLLATE NOCASE,
    ExpID TEXT COLLATE NOCASE,
    ELDate DATETIME,
    ELDescription TEXT COLLATE NOCASE,
    ELUnits NUMERIC,
    ELCost NUMERIC,
    ELMarkup NUMERIC,
    ELChgAmt NUMERIC,
    ELBillable YESNO,
    ELXtra YESNO,
    ELBilled TEXT COLLATE NOCASE,
    ELPosted YESNO,
    ELPaid YESNO,
    DatePaid DATETIME,
    Reimbursable YESNO,
    ELMemo TEXT COLLATE NOCASE,
    ELMemoFlag YESNO,
    ELFlag1 INTEGER,
    ELFlag2 INTEGER,
    ELFlag3 INTEGER,
    ELTax1 NUMERIC,
    ELTax2 NUMERIC,
    ELTax3 NUMERIC,
    ELTaxFlag YESNO,
    PurchaseTaxRate NUMERIC,
    WUD NUMERIC,
    isSub YESNO,
    IsProduct YESNO,
    ExpType INTEGER,
    BRID TEXT COLLATE NOCASE,
    Classification TEXT COLLATE NOCASE,
    TransactionID GUID,
    TransNumOld INTEGER,
    VendorBillID GUID,
    ApprovedBy TEXT COLLATE NOCASE,
    ApprovalStatus INTEGER,
    ShowMemoOnInvoice YESNO,
    ShowMemoOnJournal YESNO,
    Other1 TEXT COLLATE NOCASE,
    Other2 TEXT COLLATE NOCASE,
    Other3 TEXT COLLATE NOCASE,
    LineNumber INTEGER,
    HasLinkedFiles YESNO,
    QBLinkID TEXT COLLATE NOCASE,
    PTLinkID TEXT COLLATE NOCASE,
    MYOBLinkID TEXT COLLATE NOCASE,
    SBALinkID TEXT COLLATE NOCASE,
    CreatedOn DATETIME,
    LastUpdated DATETIME
);

CREATE TABLE FeeSchedule (
    FSID TEXT COLLATE NOCASE PRIMARY KEY,
    FSName TEXT COLLATE NOCASE,
    status TEXT COLLATE NOCASE
);

CREATE TABLE FeeScheduleExp (
    FSExpID TEXT COLLATE NOCASE PRIMARY KEY,
    FSName TEXT COLLATE NOCASE,
    status TEXT COLLATE NOCASE
);

CREATE TABLE ManInvDetail (
    ManInvDetailID GUID PRIMARY KEY,
    TransactionID GUID,
    ManInvLineNum INTEGER,
    ManInvDetailDesc TEXT COLLATE NOCASE,
    ManInvDetailAmt NUMERIC,
    ManInvDetailTaxAmt NUMERIC,
    ManInvDetailTot NUMERIC,
    ExpFlag YESNO
);

CREATE TABLE MyReports (
    EmployeeID TEXT COLLATE NOCASE,
    ReportID GUID
);

CREATE TABLE Payment (
    PayID GUID PRIMARY KEY,
    PayDate DATETIME,
    ClientID TEXT COLLATE NOCASE,
    PayAmt NUMERIC,
    PayMethod TEXT COLLATE NOCASE,
    PayRef TEXT COLLATE NOCASE,
    PayMemo TEXT COLLATE NOCASE,
    PayNotes TEXT COLLATE NOCASE,
    PayRetainer YESNO,
    PayLastModifiedOn DATETIME,
    QBLinkID TEXT COLLATE NOCASE,
    PTLinkID TEXT COLLATE NOCASE,
    MYOBLinkID TEXT COLLATE NOCASE,
    SBALinkID TEXT COLLATE NOCASE,
    LastUpdated DATETIME
);

CREATE TABLE PaymentArchive (
    PayID GUID PRIMARY KEY,
    PayDate DATETIME,
    ClientID TEXT COLLATE NOCASE,
    PayAmt NUMERIC,
    PayMethod TEXT COLLATE NOCASE,
    PayRef TEXT COLLATE NOCASE,
    PayMemo TEXT COLLATE NOCASE,
    PayNotes TEXT COLLATE NOCASE,
    PayRetainer YESNO,
    PayLastModifiedOn DATETIME,
    QBLinkID TEXT COLLATE NOCASE,
    PTLinkID TEXT COLLATE NOCASE,
    MYOBLinkID TEXT COLLATE NOCASE,
    SBALinkID TEXT COLLATE NOCASE,
    LastUpdated DATETIME
);

CREATE TABLE Project (
    ProjectID TEXT COLLATE NOCASE PRIMARY KEY,
    ProjectName TEXT COLLATE NOCASE,
    ClientID TEXT COLLATE NOCASE,
    EmployeeID TEXT COLLATE NOCASE,
    ProjectCode TEXT COLLATE NOCASE,
    ProjectPhase TEXT COLLATE NOCASE,
    ParentProjectID TEXT COLLATE NOCASE,
    ProjectIsPhase YESNO,
    PhasePercent NUMERIC,
    ProjectStatus TEXT COLLATE NOCASE,
    ProjectStartDate DATETIME,
    DueDate DATETIME,
    ProjectConType TEXT COLLATE NOCASE,
    ProjectConAmt NUMERIC,
    ProjectConRetainer NUMERIC,
    ProjectBillSchedFreq TEXT COLLATE NOCASE,
    ProjectBillSchedRecurrAmt NUMERIC,
    ProjectIRate NUMERIC,
    ProjectIRateDays INTEGER,
    FSID TEXT COLLATE NOCASE,
    CurrencyID GUID,
    MessageOnInvoice TEXT COLLATE NOCASE,
    QBLinkID TEXT COLLATE NOCASE,
    PTLinkID TEXT COLLATE NOCASE,
    MYOBLinkID TEXT COLLATE NOCASE
);

CREATE TABLE ProjectGroup (
    PGID TEXT COLLATE NOCASE PRIMARY KEY,
    PGName TEXT COLLATE NOCASE,
    IsInActive YESNO
);

CREATE TABLE ProjectGroupDetail (
    PGID TEXT COLLATE NOCASE,
    ProjectID TEXT COLLATE NOCASE
);

CREATE TABLE ProjectJournal (
    JType INTEGER,
    LinkID TEXT COLLATE NOCASE
);

CREATE TABLE PTORequests (
    PTOID GUID PRIMARY KEY,
    EmployeeID TEXT COLLATE NOCASE,
    DateRequested DATETIME,
    StartDate DATETIME,
    EndDate DATETIME,
    TotalHours NUMERIC,
    PaidHours NUMERIC,
    UnPaidHours NUMERIC,
    CompTimeHours NUMERIC,
    RequestMemo TEXT COLLATE NOCASE,
    AdminMemo TEXT COLLATE NOCASE,
    ApprovedBy TEXT COLLATE NOCASE,
    ApprovalStatus INTEGER,
    HasLinkedFiles YESNO,
    LastUpdated DATETIME
);

CREATE TABLE PurchaseOrder (
    POID GUID PRIMARY KEY,
    PONumber TEXT COLLATE NOCASE,
    VendorID TEXT COLLATE NOCASE,
    PTLinkID TEXT COLLATE NOCASE,
    MYOBLinkID TEXT COLLATE NOCASE
);

CREATE TABLE Query (
    QueryID GUID PRIMARY KEY,
    QueryName TEXT COLLATE NOCASE,
    MemorizedGroup TEXT COLLATE NOCASE,
    QueryReport TEXT COLLATE NOCASE,
    QueryAppend YESNO
);

CREATE TABLE Reconciliation (
    ReconID GUID PRIMARY KEY,
    AccountID TEXT COLLATE NOCASE,
    ReconSerial INTEGER,
    StatementDate DATETIME,
    TransactionDate DATETIME,
    BeginningBalance NUMERIC,
    EndingBalance NUMERIC,
    Debits NUMERIC,
    Credits NUMERIC,
    ServiceAccountID TEXT COLLATE NOCASE,
    ServiceAmount NUMERIC,
    InterestAccountID TEXT COLLATE NOCASE,
    InterestAmount NUMERIC,
    FCAccountID TEXT COLLATE NOCASE,
    FCAmount NUMERIC,
    IsDraftRecon YESNO
);

CREATE TABLE ReconDiscrepancies (
    ReconID GUID
);

CREATE TABLE RecurringSchedules (
    TransactionID GUID,
    ProjectID TEXT COLLATE NOCASE,
    EmployeeID TEXT COLLATE NOCASE,
    StartDate DATETIME,
    RecurOption INTEGER,
    RecurValue NUMERIC,
    ProcessCounter INTEGER,
    isInActive YESNO
);

CREATE TABLE ReportList (
    ReportID GUID PRIMARY KEY,
    ReportName TEXT COLLATE NOCASE,
    ReportFileName TEXT COLLATE NOCASE
);

CREATE TABLE RetainerHistory (
    TransactionID GUID,
    ProjectID TEXT COLLATE NOCASE
);

CREATE TABLE SecurityTable (
    EmployeeID TEXT COLLATE NOCASE,
    ModuleID INTEGER,
    Settings TEXT COLLATE NOCASE,
    LastUpdated DATETIME,
    PRIMARY KEY (EmployeeID, ModuleID)
);

CREATE TABLE TimeEntry (
    TEID GUID PRIMARY KEY,
    EmployeeID TEXT COLLATE NOCASE,
    ProjectID TEXT COLLATE NOCASE,
    ProjectName TEXT COLLATE NOCASE,
    ActivityID TEXT COLLATE NOCASE,
    TEDate DATETIME,
    StartTime DATETIME,
    StopTime DATETIME,
    TEHours NUMERIC,
    aHours NUMERIC,
    TEDescription TEXT COLLATE NOCASE,
    TEBill YESNO,
    TEXtraWork YESNO,
    TEBillRate NUMERIC,
    TECostRate NUMERIC,
    WUD NUMERIC,
    TEBillStatus TEXT COLLATE NOCASE,
    TEPosted YESNO,
    TECompTime YESNO,
    TEOT YESNO,
    TEMemo TEXT COLLATE NOCASE,
    TEMemoExists YESNO,
    TEFlag1 INTEGER,
    TEFlag2 INTEGER,
    TEFlag3 INTEGER,
    TETax1 NUMERIC,
    TETax2 NUMERIC,
    TETax3 NUMERIC,
    TETaxFlag YESNO,
    isSub YESNO,
    Classification TEXT COLLATE NOCASE,
    TransactionID GUID,
    TransNumOld INTEGER,
    VendorBillID GUID,
    ApprovedBy TEXT COLLATE NOCASE,
    ApprovalStatus INTEGER,
    ShowMemoOnInvoice YESNO,
    ShowMemoOnJournal YESNO,
    Other1 TEXT COLLATE NOCASE,
    Other2 TEXT COLLATE NOCASE,
    Other3 TEXT COLLATE NOCASE,
    LineNumber INTEGER,
    HasLinkedFiles YESNO,
    QBLinkID TEXT COLLATE NOCASE,
    PTLinkID TEXT COLLATE NOCASE,
    MYOBLinkID TEXT COLLATE NOCASE,
    SBALinkID TEXT COLLATE NOCASE,
    CreatedOn DATETIME,
    LastUpdated DATETIME
);

CREATE TABLE ToDoTable (
    ToDoID GUID PRIMARY KEY,
    EntryType INTEGER,
    LinkedRecordID TEXT COLLATE NOCASE,
    Subject TEXT COLLATE NOCASE,
    StartDate DATETIME,
    EndDate DATETIME,
    Priority INTEGER,
    Status TEXT COLLATE NOCASE,
    PercentComplete NUMERIC,
    RemindOn DATETIME,
    OwnerID TEXT COLLATE NOCASE,
    Notes TEXT COLLATE NOCASE,
    DateCompleted DATETIME,
    AssignedTo TEXT COLLATE NOCASE,
    LastUpdated DATETIME,
    TaskNumber INTEGER
);

CREATE TABLE TransactionArchive (
    TransactionID GUID PRIMARY KEY,
    TransactionDate DATETIME,
    InvoiceDate DATETIME,
    ClientID TEXT COLLATE NOCASE,
    ProjectID TEXT COLLATE NOCASE,
    EmployeeID TEXT COLLATE NOCASE,
    TransactionInvNum TEXT COLLATE NOCASE,
    ReferenceNum TEXT COLLATE NOCASE,
    RFNumber TEXT COLLATE NOCASE,
    TransactionInvDateFrom DATETIME,
    TransactionInvDateTo DATETIME,
    TransactionInvSendBillFlag TEXT COLLATE NOCASE,
    TransactionJointInv YESNO,
    TransactionManInv YESNO,
    IsDraft YESNO,
    ApprovedBy TEXT COLLATE NOCASE,
    IsLateFeeInvoice YESNO,
    TransactionInvBillAmt NUMERIC,
    TransactionInvDiscount NUMERIC,
    ServiceAmt NUMERIC,
    ExpAmt NUMERIC,
    ServiceTaxAmt NUMERIC,
    ExpTaxAmt NUMERIC,
    MainServiceTaxAmt NUMERIC,
    MainExpenseTaxAmt NUMERIC,
    LateFeeAmt NUMERIC,
    RetainageAmount NUMERIC,
    RetainagePayAmt NUMERIC,
    PayID GUID,
    TransactionPayAmtApplied NUMERIC,
    InvRetainerAmtApplied NUMERIC,
    CRA NUMERIC,
    PRA NUMERIC,
    CurrentMultiplier NUMERIC,
    CurrencyDataFormat TEXT COLLATE NOCASE,
    QBLinkID TEXT COLLATE NOCASE,
    PTLinkID TEXT COLLATE NOCASE,
    MYOBLinkID TEXT COLLATE NOCASE,
    LastUpdated DATETIME
);

CREATE TABLE TransactionTable (
    TransactionID GUID PRIMARY KEY,
    TransactionDate DATETIME,
    InvoiceDate DATETIME,
    ClientID TEXT COLLATE NOCASE,
    ProjectID TEXT COLLATE NOCASE,
    EmployeeID TEXT COLLATE NOCASE,
    TransactionInvNum TEXT COLLATE NOCASE,
    ReferenceNum TEXT COLLATE NOCASE,
    RFNumber TEXT COLLATE NOCASE,
    TransactionInvDateFrom DATETIME,
    TransactionInvDateTo DATETIME,
    TransactionInvSendBillFlag TEXT COLLATE NOCASE,
    TransactionJointInv YESNO,
    TransactionManInv YESNO,
    IsDraft YESNO,
    ApprovedBy TEXT COLLATE NOCASE,
    IsLateFeeInvoice YESNO,
    TransactionInvBillAmt NUMERIC,
    TransactionInvDiscount NUMERIC,
    ServiceAmt NUMERIC,
    ExpAmt NUMERIC,
    ServiceTaxAmt NUMERIC,
    ExpTaxAmt NUMERIC,
    MainServiceTaxAmt NUMERIC,
    MainExpenseTaxAmt NUMERIC,
    LateFeeAmt NUMERIC,
    RetainageAmount NUMERIC,
    RetainagePayAmt NUMERIC,
    PayID GUID,
    TransactionPayAmtApplied NUMERIC,
    InvRetainerAmtApplied NUMERIC,
    CRA NUMERIC,
    PRA NUMERIC,
    CurrentMultiplier NUMERIC,
    CurrencyDataFormat TEXT COLLATE NOCASE,
    QBLinkID TEXT COLLATE NOCASE,
    PTLinkID TEXT COLLATE NOCASE,
    MYOBLinkID TEXT COLLATE NOCASE,
    LastUpdated DATETIME
);

CREATE TABLE VendorBill (
    VendorBillID GUID PRIMARY KEY,
    VendorID TEXT COLLATE NOCASE,
    BillNumber TEXT COLLATE NOCASE,
    BillDate DATETIME,
    BillDueDate DATETIME,
    BillRef TEXT COLLATE NOCASE,
    QBLinkID TEXT COLLATE NOCASE,
    PTLinkID TEXT COLLATE NOCASE
);

CREATE TABLE WebUsers (
    EmployeeID TEXT COLLATE NOCASE,
    Misc1 TEXT COLLATE NOCASE
);

CREATE TABLE WorkFlow (
    LinkedRecordID TEXT COLLATE NOCASE,
    EntryType INTEGER,
    WorkFlowType TEXT COLLATE NOCASE,
    WorkFlowAction INTEGER,
    SentTo TEXT COLLATE NOCASE,
    LastUpdated DATETIME
);

-- TimeExpense is a saved query of the Jet data file: time entries and expense log entries in
-- one list, expenses under the time entry column names.
CREATE VIEW TimeExpense AS
SELECT
    EmployeeID,
    ProjectID,
    ActivityID,
    TEDate,
    TransactionID,
    VendorBillID,
    TEHours,
    TEBillRate,
    TECostRate,
    TEBill,
    WUD,
    TETax1,
    TETax2,
    TETax3,
    0 AS ELMarkUP,
    TEBillStatus
FROM TimeEntry
UNION ALL
SELECT
    EmployeeID,
    ProjectID,
    ExpID,
    ELDate,
    TransactionID,
    VendorBillID,
    ELUnits,
    ELCost,
    ELCost,
    ELBillable,
    WUD,
    ELTax1,
    ELTax2,
    ELTax3,
    ELMarkup,
    ELBilled
FROM ExpenseLog;

-- The account types, numbered as the code reads them (the registers' 0 accounts payable,
-- 1 accounts receivable, 2 bank and 4 credit card; 5, 9 and 13 the other credit-side types the
-- reconciliation finds; 6 the type of its Reconciliation Discrepancies account; 12 a deposit
-- account) and named as it tells them apart: income and expense accounts by "Income" and
-- "Expense" in the name, credit-side ones by "Equity", "Liability", "Payable" and "Credit Card".
INSERT INTO AccountTypeList (AccountTypeID, AccountTypeName) VALUES
    (0, 'Accounts Payable'), (1, 'Accounts Receivable'), (2, 'Bank'), (3, 'Cost of Goods Sold'),
    (4, 'Credit Card'), (5, 'Equity'), (6, 'Expense'), (7, 'Fixed Asset'), (8, 'Income'),
    (9, 'Long Term Liability'), (10, 'Non-Posting'), (11, 'Other Asset'),
    (12, 'Other Current Asset'), (13, 'Other Current Liability'), (14, 'Other Expense'),
    (15, 'Other Income');

-- The company row the program reads and updates.
INSERT INTO Company DEFAULT VALUES;

-- Messages to employees (frmMessage): one row per recipient, shown once (ShownOn set) when the
-- employee does the action (MessageAction: 0 logs in, 1 does billing, 2 requests time off, 3 uses the payment screen).
CREATE TABLE Message (
    MessageID INTEGER PRIMARY KEY AUTOINCREMENT,
    EmployeeID TEXT COLLATE NOCASE,
    MessageAction INTEGER,
    MessageText TEXT COLLATE NOCASE,
    SentBy TEXT COLLATE NOCASE,
    SentOn DATETIME,
    ShownOn DATETIME
);
