-- Schema and seed rows of database.mdb: the OleDb stand-in runs this SQLite script to create the database file beside the exe when it is missing.
-- Types (mapped by Mono.Data.Sqlite): BIT = Yes/No stored 1/0, DATETIME = ISO text 'yyyy-MM-dd HH:mm:ss',
-- CURRENCY = money, DOUBLE = floating, INTEGER = whole numbers, TEXT = text.
-- Text columns use COLLATE NOCASE because Jet compares, sorts, groups and indexes text without regard to case.
-- Columns that some INSERT leaves out get the value the code expects to read back: 0, False or the time of the insert.

-- Prepaid sessions, one row per password.
CREATE TABLE tblTemp (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    shiftID INTEGER,
    ppassword TEXT COLLATE NOCASE,
    Addtime INTEGER DEFAULT 0,
    PCName TEXT COLLATE NOCASE,
    employee TEXT COLLATE NOCASE,
    AddMB DOUBLE DEFAULT 0,
    LimitMB BIT DEFAULT 0,
    logontime DATETIME DEFAULT (datetime('now','localtime')),
    LoggedOff BIT DEFAULT 0,
    duration INTEGER DEFAULT 0,
    blackprint INTEGER DEFAULT 0,
    colorprint INTEGER DEFAULT 0,
    MBuploads DOUBLE DEFAULT 0,
    MBDownloads DOUBLE DEFAULT 0,
    MBLimit DOUBLE DEFAULT 0,
    timeused DOUBLE DEFAULT 0
);

-- Post-pay sessions.
CREATE TABLE tblTempDebtors (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    CustomerName TEXT COLLATE NOCASE,
    PCName TEXT COLLATE NOCASE,
    PPassword TEXT COLLATE NOCASE,
    ShiftID INTEGER,
    loggedOff BIT DEFAULT 0,
    Busy BIT DEFAULT 0,
    employee TEXT COLLATE NOCASE,
    Timeusedup INTEGER DEFAULT 0,
    AcctCreationTime DATETIME DEFAULT (datetime('now','localtime'))
);

-- Product lines on a post-pay tab (rlnID is tblTempDebtors.ID).
CREATE TABLE tblTempDebtorSales (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    rlnID INTEGER,
    ProductName TEXT COLLATE NOCASE,
    Price CURRENCY,
    Quantity DOUBLE,
    Discount CURRENCY DEFAULT 0,
    Comment TEXT COLLATE NOCASE,
    ShiftID INTEGER,
    Employee TEXT COLLATE NOCASE,
    category TEXT COLLATE NOCASE
);

-- Lines of the quick sale that is open.
CREATE TABLE tblTempSalesImmidiate (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    ProductName TEXT COLLATE NOCASE,
    Price CURRENCY,
    Quantity DOUBLE,
    Discount CURRENCY DEFAULT 0,
    Comment TEXT COLLATE NOCASE,
    ShiftID INTEGER,
    Employee TEXT COLLATE NOCASE,
    category TEXT COLLATE NOCASE,
    void BIT DEFAULT 0,
    taxPCNT DOUBLE DEFAULT 0
);

-- Every sale (qnty is text: it holds counts and hh:mm:ss alike).
CREATE TABLE tblSales (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    shiftID INTEGER,
    ProductName TEXT COLLATE NOCASE,
    ProductCatGry TEXT COLLATE NOCASE,
    qnty TEXT COLLATE NOCASE,
    Amount CURRENCY DEFAULT 0,
    InvoiceID INTEGER DEFAULT 0,
    employee TEXT COLLATE NOCASE,
    Discount CURRENCY DEFAULT 0,
    MMegabytes DOUBLE DEFAULT 0,
    MBCost CURRENCY DEFAULT 0,
    PaymentTime DATETIME DEFAULT (datetime('now','localtime'))
);

-- Contract customers (Seconds and Bytes are balances, AddSeconds and AddBytes credit not yet handed to a client PC).
CREATE TABLE tblContractNames (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    FirstName TEXT COLLATE NOCASE,
    LastName TEXT COLLATE NOCASE,
    Username TEXT COLLATE NOCASE UNIQUE,
    FurtherID TEXT COLLATE NOCASE,
    AActive BIT DEFAULT 0,
    employee TEXT COLLATE NOCASE,
    PPassword TEXT COLLATE NOCASE,
    Limitbandwidth BIT DEFAULT 0,
    email TEXT COLLATE NOCASE,
    phoneNo TEXT COLLATE NOCASE,
    Address TEXT COLLATE NOCASE,
    Seconds INTEGER DEFAULT 0,
    AddSeconds INTEGER DEFAULT 0,
    Bytes DOUBLE DEFAULT 0,
    AddBytes DOUBLE DEFAULT 0,
    LoggedOff BIT DEFAULT 0,
    PCName TEXT COLLATE NOCASE
);

-- Time and data bought by contract customers.
CREATE TABLE tblContractPayments (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    ContractID INTEGER,
    SecondsBought INTEGER,
    SecondsBalance INTEGER,
    Amount CURRENCY,
    ShiftID INTEGER,
    employee TEXT COLLATE NOCASE,
    MBbought DOUBLE,
    MBbalance DOUBLE,
    "Date" DATETIME DEFAULT (datetime('now','localtime'))
);

-- PC use by contract customers.
CREATE TABLE tblContractPCUse (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    ContractID INTEGER,
    Logontime DATETIME,
    balanceSec INTEGER,
    ShiftID INTEGER,
    Employee TEXT COLLATE NOCASE,
    PCName TEXT COLLATE NOCASE,
    balanceSecAtLogon INTEGER,
    Username TEXT COLLATE NOCASE,
    balanceMB DOUBLE,
    balanceMBAtLogon DOUBLE,
    Colourpages INTEGER DEFAULT 0,
    Blackwhitepges INTEGER DEFAULT 0,
    UsedMB DOUBLE DEFAULT 0,
    PurchasedSecDuringUse INTEGER DEFAULT 0,
    PurchasedMBDuringUse DOUBLE DEFAULT 0
);

-- Audit log of contract changes.
CREATE TABLE tblContractsModifications (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    ActionName TEXT COLLATE NOCASE,
    ActionRecord TEXT COLLATE NOCASE,
    ShiftID INTEGER,
    DDate DATETIME DEFAULT (datetime('now','localtime'))
);

-- Time products (Productcategory 'Prepaid' or 'Contract'), ttime in seconds, BBytes in bytes.
CREATE TABLE tbltimeandCost (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    ProductName TEXT COLLATE NOCASE,
    ttime INTEGER,
    AAActive BIT DEFAULT 0,
    Cost CURRENCY,
    Productcategory TEXT COLLATE NOCASE,
    employee TEXT COLLATE NOCASE,
    ShiftID INTEGER,
    limitPrepaidMB BIT DEFAULT 0,
    BBytes DOUBLE DEFAULT 0,
    pposition INTEGER DEFAULT 0
);

-- Other products for sale.
CREATE TABLE tblProductsforSale (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    ProductName TEXT COLLATE NOCASE,
    Category TEXT COLLATE NOCASE,
    Price CURRENCY,
    TaxPcnt DOUBLE DEFAULT 0
);

-- Shifts: ClosingDate stays NULL while the shift is open.
CREATE TABLE tblShifts (
    ShiftNo INTEGER PRIMARY KEY AUTOINCREMENT,
    StartDate DATETIME,
    Shiftstartedby TEXT COLLATE NOCASE,
    ClosingDate DATETIME,
    ShiftClosedby TEXT COLLATE NOCASE
);

-- Archive of prepaid sessions, filled at the end of a shift.
CREATE TABLE tblPCUTilization (
    shiftID INTEGER,
    Logontime DATETIME,
    blackprint INTEGER,
    colorprint INTEGER,
    MBuploads DOUBLE,
    MBDownloads DOUBLE,
    LimitMB INTEGER,
    MBlimit DOUBLE,
    timeused DOUBLE,
    PCName TEXT COLLATE NOCASE,
    timeleft INTEGER,
    Employee TEXT COLLATE NOCASE
);

-- Employees who log on to the server.
CREATE TABLE tblEmployees (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    Username TEXT COLLATE NOCASE UNIQUE,
    PPassword TEXT COLLATE NOCASE,
    Fullname TEXT COLLATE NOCASE
);

-- Client PCs, one row per box on the main form (CmndBox 'btn' + arraypos).
CREATE TABLE tblPCs (
    PCName TEXT COLLATE NOCASE UNIQUE,
    IPAddress TEXT COLLATE NOCASE DEFAULT '0',
    Busy BIT DEFAULT 0,
    pposition INTEGER DEFAULT 0,
    arraypos TEXT COLLATE NOCASE,
    CmndBox TEXT COLLATE NOCASE
);

-- One-row settings tables, read and updated by ID 1.
CREATE TABLE tblPrintControlSettings (
    ID INTEGER PRIMARY KEY,
    PrinterName1 TEXT COLLATE NOCASE,
    P1costPerPage CURRENCY,
    PrinterName2 TEXT COLLATE NOCASE,
    P2costPerPage CURRENCY,
    NoOfPrinters INTEGER,
    ShowPopUp INTEGER DEFAULT 0
);

CREATE TABLE tblTaxInvSettings (
    ID INTEGER PRIMARY KEY,
    FirststLine TEXT COLLATE NOCASE,
    SecondLine TEXT COLLATE NOCASE,
    SecondLastLine TEXT COLLATE NOCASE,
    LastLine TEXT COLLATE NOCASE,
    PrinterName TEXT COLLATE NOCASE,
    PcntTax DOUBLE DEFAULT 0
);

CREATE TABLE tblCompanyDetails (
    ID INTEGER PRIMARY KEY,
    Name TEXT COLLATE NOCASE,
    RegNo TEXT COLLATE NOCASE,
    TelNo TEXT COLLATE NOCASE,
    Fax TEXT COLLATE NOCASE,
    Email TEXT COLLATE NOCASE,
    Website TEXT COLLATE NOCASE,
    PostalAddress TEXT COLLATE NOCASE,
    PhysicalAddress TEXT COLLATE NOCASE,
    VatRegNo TEXT COLLATE NOCASE,
    LastUpdatedBy TEXT COLLATE NOCASE
);

CREATE TABLE tblCurrencysymbol (
    ID INTEGER PRIMARY KEY,
    ccurrency TEXT COLLATE NOCASE
);

CREATE TABLE tblPrintSlip (
    ID INTEGER PRIMARY KEY,
    PrintSlip BIT DEFAULT 0
);

-- Licence pin (Izwi): seeded empty and never filled in here.
CREATE TABLE tblMusuwo (
    ID INTEGER PRIMARY KEY,
    Izwi TEXT COLLATE NOCASE
);

-- Scratch tables used only by TTest and DeleteTable, which nothing calls.
CREATE TABLE tblDeleteme (
    ID INTEGER,
    deleteme TEXT COLLATE NOCASE
);

CREATE TABLE tblDeleteme1 (
    ID INTEGER
);

CREATE TABLE tblDeleteme2 (
    ID INTEGER
);

-- Seed rows.
INSERT INTO tblPrintControlSettings (ID, PrinterName1, P1costPerPage, PrinterName2, P2costPerPage, NoOfPrinters, ShowPopUp)
    VALUES (1, 'PDF', 1, 'PDF2', 1, 2, 0);

INSERT INTO tblTaxInvSettings (ID, FirststLine, SecondLine, SecondLastLine, LastLine, PrinterName, PcntTax)
    VALUES (1, 'EvdaRex Internet Cafe', 'Tax Invoice', 'Thank you', 'Please come again', 'PDF', 0);

INSERT INTO tblCompanyDetails (ID, Name, RegNo, TelNo, Fax, Email, Website, PostalAddress, PhysicalAddress, VatRegNo, LastUpdatedBy)
    VALUES (1, 'EvdaRex Internet Cafe', '', '', '', '', '', '', '', '', 'Admin');

INSERT INTO tblCurrencysymbol (ID, ccurrency) VALUES (1, '$');

INSERT INTO tblPrintSlip (ID, PrintSlip) VALUES (1, 0);

INSERT INTO tblMusuwo (ID, Izwi) VALUES (1, '');

INSERT INTO tblEmployees (Username, PPassword, Fullname) VALUES ('Admin', 'admin', 'Administrator');

INSERT INTO tblPCs (PCName, IPAddress, Busy, pposition, arraypos, CmndBox) VALUES
    ('PC11', '0', 0, 1, '11', 'btn11'),
    ('PC12', '0', 0, 2, '12', 'btn12'),
    ('PC13', '0', 0, 3, '13', 'btn13'),
    ('PC14', '0', 0, 4, '14', 'btn14'),
    ('PC15', '0', 0, 5, '15', 'btn15'),
    ('PC16', '0', 0, 6, '16', 'btn16'),
    ('PC17', '0', 0, 7, '17', 'btn17'),
    ('PC18', '0', 0, 8, '18', 'btn18'),
    ('PC19', '0', 0, 9, '19', 'btn19'),
    ('PC21', '0', 0, 10, '21', 'btn21'),
    ('PC22', '0', 0, 11, '22', 'btn22'),
    ('PC23', '0', 0, 12, '23', 'btn23'),
    ('PC24', '0', 0, 13, '24', 'btn24'),
    ('PC25', '0', 0, 14, '25', 'btn25'),
    ('PC26', '0', 0, 15, '26', 'btn26'),
    ('PC27', '0', 0, 16, '27', 'btn27'),
    ('PC28', '0', 0, 17, '28', 'btn28'),
    ('PC29', '0', 0, 18, '29', 'btn29'),
    ('PC31', '0', 0, 19, '31', 'btn31'),
    ('PC32', '0', 0, 20, '32', 'btn32');
