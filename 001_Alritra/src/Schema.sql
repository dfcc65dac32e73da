-- The local database of both programs, created from this file when its file is missing.
CREATE TABLE Invoices (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    InvoiceNo INTEGER,
    CustomerName TEXT,
    CustomerID INTEGER,
    InvoiceDate DATETIME,
    Cash BOOLEAN,
    CashVal DECIMAL,
    Cheque BOOLEAN,
    ChequeVAl DECIMAL,
    ChequeDate DATETIME,
    InvoiceTotal DECIMAL,
    Collecting BOOLEAN,
    CollectingVal DECIMAL,
    Pieces INTEGER,
    Barcode TEXT,
    Stand BOOLEAN,
    Receipt BOOLEAN,
    Refrigerant BOOLEAN,
    IsExported BOOLEAN,
    EntryDate DATETIME,
    IsControled BOOLEAN,
    Stamp BOOLEAN,
    Online BOOLEAN,
    Notes TEXT,
    InvoiceNo2 INTEGER,
    InvoiceTotal2 DECIMAL,
    InvoiceNo3 INTEGER,
    InvoiceTotal3 DECIMAL,
    InvoiceNo4 INTEGER,
    InvoiceTotal4 DECIMAL,
    IsFragile BOOLEAN,
    IsExtraWeight BOOLEAN,
    ExtraWeight DECIMAL,
    IsRefund BOOLEAN,
    ClientID INTEGER,
    SubCustomer TEXT,
    OrderNo INTEGER
);

CREATE TABLE Settings (
    ID INTEGER PRIMARY KEY,
    sName TEXT,
    sValue BOOLEAN,
    nValue INTEGER
);

CREATE TABLE PrinterSettings (
    ID INTEGER PRIMARY KEY,
    pValue TEXT
);

CREATE TABLE Barcodes (
    UserID INTEGER,
    CurrentBarcode TEXT
);

CREATE TABLE Customers (
    ID INTEGER PRIMARY KEY,
    cName TEXT,
    cAddress TEXT
);

CREATE TABLE CustomerRoutes (
    ID INTEGER PRIMARY KEY AUTOINCREMENT,
    RouteID INTEGER,
    Name TEXT,
    CustomerIDinTp INTEGER,
    CustomerIDinClient INTEGER,
    RouteCode TEXT
);

INSERT INTO Settings (ID, sName, sValue, nValue) VALUES
    (1, 'جلب الزبائن من الخدمة', 1, 0),
    (2, 'طباعة الباركود عند الاضافة', 0, 0),
    (3, 'توليد الباركود تلقائيا', 0, 0),
    (4, 'اظهار حقول الفواتير الاضافية', 0, 0),
    (5, 'اظهار زر طباعة الجميع', 1, 0),
    (6, 'عدد الملصقات الاضافية لكل طرد', 0, 0),
    (7, 'الملصق الطويل مع خط السير و الملاحظات', 0, 0);

INSERT INTO PrinterSettings (ID, pValue) VALUES (1, ''), (2, '');
