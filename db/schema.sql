-- EInvoicing database: tables, views, procedures and seed rows (T-SQL).
-- Load into a new, empty database. Settings tables (tbl_PortSettings, tbl_CameraSettings,
-- tbl_WeighbridgeApiSettings) are created by the program's own stores.

-- ---------------------------------------------------------------- users, states
CREATE TABLE tblusersac2 (
    username varchar(70) NOT NULL PRIMARY KEY,
    pwd varchar(50) NULL,
    userrole varchar(20) NULL,
    isactive varchar(10) NULL,
    MachNm varchar(100) NULL
)
GO

CREATE TABLE tblstates (
    statenm varchar(60) NOT NULL,
    statecd varchar(2) NOT NULL PRIMARY KEY
)
GO

-- ---------------------------------------------------------------- company (seller) per user
CREATE TABLE tblEInvMast (
    Id int IDENTITY(1,1) PRIMARY KEY,
    Username varchar(70) NULL,
    OurStateNm varchar(100) NULL,
    OurStateNm2 varchar(100) NULL,
    ourstate varchar(100) NULL,
    OurGStNo varchar(15) NULL,
    OurLegalNm varchar(100) NULL,
    OurTradeNm varchar(100) NULL,
    OurAdd1 varchar(100) NULL,
    OurAdd2 varchar(100) NULL,
    OurLoc varchar(50) NULL,
    OurPinCd varchar(6) NULL,
    OurStCd varchar(2) NULL,
    OurPh varchar(20) NULL,
    OurEmail varchar(80) NULL
)
GO

-- ---------------------------------------------------------------- masters
CREATE TABLE tblsupdet2 (
    sno int IDENTITY(1,1) PRIMARY KEY,
    Username varchar(70) NULL,
    supfrm varchar(100) NULL,
    LedgTyp varchar(20) NULL,
    prnm varchar(100) NULL,
    AddLn1 varchar(100) NULL,
    AddLn2 varchar(100) NULL,
    city varchar(60) NULL,
    bstate varchar(70) NULL,
    pincd varchar(10) NULL,
    mobno varchar(20) NULL,
    emailoff varchar(100) NULL,
    GSTCd varchar(20) NULL,
    GSTStCd int NULL,
    GSTStatus varchar(10) NULL,
    CrLt decimal(18,2) NULL,
    opbal decimal(18,2) NULL,
    closingbal decimal(18,2) NULL,
    ph1 varchar(20) NULL,
    ph2 varchar(20) NULL,
    FaxNo varchar(20) NULL,
    emailpers varchar(100) NULL,
    website varchar(100) NULL,
    tinnop varchar(30) NULL,
    cstno varchar(30) NULL,
    eccno varchar(30) NULL,
    panno varchar(30) NULL,
    tanno varchar(30) NULL,
    bward varchar(30) NULL,
    regnno varchar(30) NULL,
    staxno varchar(30) NULL,
    cinno varchar(30) NULL
)
GO

CREATE TABLE tblshipsupdet (
    id int IDENTITY(1,1) PRIMARY KEY,
    BuyId int NULL,
    destntn varchar(100) NULL,
    ShipStNm varchar(60) NULL,
    ShipStCd int NULL,
    ShipPinCd varchar(10) NULL,
    ShipLegalNm varchar(100) NULL,
    ShipTradeNm varchar(100) NULL,
    ShippAdd1 varchar(100) NULL,
    ShippAdd2 varchar(100) NULL,
    ShipCity varchar(60) NULL,
    shipgstno varchar(20) NULL
)
GO

-- GSTIN look-up cache: the same GSTIN may be stored more than once.
CREATE TABLE tblgstDet (
    gstno varchar(15) NULL,
    LegalNm varchar(150) NULL,
    TradeNm varchar(150) NULL,
    Addln1 varchar(200) NULL,
    AddLn2 varchar(200) NULL,
    [State] varchar(60) NULL,
    CityNm varchar(100) NULL,
    GStatus varchar(30) NULL,
    PinCd varchar(10) NULL,
    STCd int NULL
)
GO

CREATE TABLE tblmat2 (
    sno int IDENTITY(1,1) PRIMARY KEY,
    matnm varchar(100) NULL,
    rt float NULL,
    HSNCd varchar(20) NULL,
    MinId int NULL
)
GO

CREATE TABLE tblmatloctn (
    locnnm varchar(100) NOT NULL,
    stateTyp varchar(10) NULL
)
GO

CREATE TABLE tblTaxMast (
    sno int IDENTITY(1,1) PRIMARY KEY,
    TaxNm varchar(60) NULL,
    TaxRt float NULL
)
GO

-- ---------------------------------------------------------------- Sale In (first weighing)
CREATE TABLE tbl_saleDataMastIn (
    sno int IDENTITY(1,1) PRIMARY KEY,
    username varchar(70) NULL,
    entryby varchar(70) NULL,
    supfrm varchar(100) NULL,
    PartyNo int NULL,
    VehNo varchar(90) NULL,
    InWt float NULL,
    InImgPath1 varchar(260) NULL,
    InImgPath2 varchar(260) NULL,
    entrydt datetime NOT NULL DEFAULT (GETDATE()),
    DailyTokenNo varchar(10) NOT NULL DEFAULT (''),
    justdt datetime NULL,
    tared varchar(10) NULL
)
GO

-- Token number: 1, 2, 3 ... for each user within each day.
CREATE TRIGGER tr_saleDataMastIn_ins ON tbl_saleDataMastIn AFTER INSERT AS
BEGIN
    UPDATE tbl_saleDataMastIn
    SET DailyTokenNo = CAST((SELECT COUNT(*) FROM tbl_saleDataMastIn x
                             WHERE ISNULL(x.username, '') = ISNULL(tbl_saleDataMastIn.username, '')
                               AND CAST(x.entrydt AS date) = CAST(tbl_saleDataMastIn.entrydt AS date)
                               AND x.sno <= tbl_saleDataMastIn.sno) AS varchar(10))
    WHERE sno IN (SELECT sno FROM inserted)
END
GO

-- ---------------------------------------------------------------- sale / credit note / debit note
-- The amounts are computed from the stored weight, rate and tax rates:
-- net = SaleWt * MatRt; each GST part = net * its rate / 100; InvAmt = net * (100 + Taxrt) / 100.
CREATE TABLE tbl_saleDataMast (
    SnoSale int IDENTITY(1,1) PRIMARY KEY,
    invidnew int NULL,
    invtyp varchar(3) NULL,
    Username varchar(70) NULL,
    EntryBy varchar(70) NULL,
    InSno int NULL,
    OutImgPath1 varchar(260) NULL,
    OutImgPath2 varchar(260) NULL,
    trdtid varchar(100) NULL,
    ENTRYDt datetime NULL,
    BuyNo int NULL,
    PrNm varchar(100) NULL,
    supfrm varchar(100) NULL,
    GSTCd varchar(20) NULL,
    GSTStCd int NULL,
    PartyGstCd varchar(20) NULL,
    gstdestncd varchar(20) NULL,
    mobno varchar(20) NULL,
    emailoff varchar(100) NULL,
    AddLn1 varchar(100) NULL,
    AddLn2 varchar(100) NULL,
    city varchar(60) NULL,
    bstate varchar(70) NULL,
    pincd varchar(10) NULL,
    shipstatenm varchar(60) NULL,
    ShipStCd int NULL,
    shipgstno varchar(20) NULL,
    ShipLegalNm varchar(100) NULL,
    ShipTradeNm varchar(100) NULL,
    ShippAdd1 varchar(100) NULL,
    ShippAdd2 varchar(100) NULL,
    ShipCity varchar(60) NULL,
    ShipPinCd varchar(10) NULL,
    destntn varchar(100) NULL,
    deladd1 varchar(100) NULL,
    deladd2 varchar(100) NULL,
    loctn varchar(100) NULL,
    saletyp varchar(50) NULL,
    saletypNew varchar(50) NULL,
    saleunit varchar(30) NULL,
    vehno varchar(90) NULL,
    InvoiceNo varchar(60) NULL,
    emptywt decimal(18,3) NULL,
    grosswt decimal(18,3) NULL,
    TaxNo int NULL,
    Taxrt float NULL,
    MatNo int NULL,
    MatRt float NULL,
    SaleWt float NULL,
    sgstrt float NULL,
    cgstrt float NULL,
    igstrt float NULL,
    roff float NULL,
    CrDrRem varchar(400) NULL,
    salestatus varchar(20) NULL,
    justrem varchar(400) NULL,
    einvgen varchar(3) NULL,
    acknostr varchar(200) NULL,
    irnnostr varchar(200) NULL,
    AckDtchar varchar(100) NULL,
    EInvStateNm varchar(100) NULL,
    snoinv AS (SnoSale),
    InvDt AS (CAST(ENTRYDt AS date)),
    sgstamt AS (ROUND(ISNULL(SaleWt,0)*ISNULL(MatRt,0)*ISNULL(sgstrt,0)/100, 2)),
    cgstamt AS (ROUND(ISNULL(SaleWt,0)*ISNULL(MatRt,0)*ISNULL(cgstrt,0)/100, 2)),
    igstamt AS (ROUND(ISNULL(SaleWt,0)*ISNULL(MatRt,0)*ISNULL(igstrt,0)/100, 2)),
    InvAmt AS (ROUND(ISNULL(SaleWt,0)*ISNULL(MatRt,0)*(100+ISNULL(Taxrt,0))/100, 2)),
    InvAmtaftroff AS (ROUND(ISNULL(SaleWt,0)*ISNULL(MatRt,0)*(100+ISNULL(Taxrt,0))/100, 0)),
    einvyn AS (CASE WHEN LEN(PartyGstCd) = 15 THEN 'y' ELSE 'n' END),
    -- the invoice amount in words (Indian numbering)
    Amt AS (
        'Rupees ' + CASE WHEN CAST(ROUND(ISNULL(SaleWt,0)*ISNULL(MatRt,0)*(100+ISNULL(Taxrt,0))/100,0) AS bigint) = 0 THEN 'Zero ' ELSE '' END
                + CASE WHEN CAST(ROUND(ISNULL(SaleWt,0)*ISNULL(MatRt,0)*(100+ISNULL(Taxrt,0))/100,0) AS bigint) / 10000000 > 0 THEN CASE WHEN CAST(ROUND(ISNULL(SaleWt,0)*ISNULL(MatRt,0)*(100+ISNULL(Taxrt,0))/100,0) AS bigint) / 10000000 < 20 THEN CASE CAST(ROUND(ISNULL(SaleWt,0)*ISNULL(MatRt,0)*(100+ISNULL(Taxrt,0))/100,0) AS bigint) / 10000000 WHEN 1 THEN 'One ' WHEN 2 THEN 'Two ' WHEN 3 THEN 'Three ' WHEN 4 THEN 'Four ' WHEN 5 THEN 'Five ' WHEN 6 THEN 'Six ' WHEN 7 THEN 'Seven ' WHEN 8 THEN 'Eight ' WHEN 9 THEN 'Nine ' WHEN 10 THEN 'Ten ' WHEN 11 THEN 'Eleven ' WHEN 12 THEN 'Twelve ' WHEN 13 THEN 'Thirteen ' WHEN 14 THEN 'Fourteen ' WHEN 15 THEN 'Fifteen ' WHEN 16 THEN 'Sixteen ' WHEN 17 THEN 'Seventeen ' WHEN 18 THEN 'Eighteen ' WHEN 19 THEN 'Nineteen ' ELSE '' END ELSE CASE CAST(ROUND(ISNULL(SaleWt,0)*ISNULL(MatRt,0)*(100+ISNULL(Taxrt,0))/100,0) AS bigint) / 10000000 / 10 WHEN 2 THEN 'Twenty ' WHEN 3 THEN 'Thirty ' WHEN 4 THEN 'Forty ' WHEN 5 THEN 'Fifty ' WHEN 6 THEN 'Sixty ' WHEN 7 THEN 'Seventy ' WHEN 8 THEN 'Eighty ' WHEN 9 THEN 'Ninety ' ELSE '' END + CASE CAST(ROUND(ISNULL(SaleWt,0)*ISNULL(MatRt,0)*(100+ISNULL(Taxrt,0))/100,0) AS bigint) / 10000000 % 10 WHEN 1 THEN 'One ' WHEN 2 THEN 'Two ' WHEN 3 THEN 'Three ' WHEN 4 THEN 'Four ' WHEN 5 THEN 'Five ' WHEN 6 THEN 'Six ' WHEN 7 THEN 'Seven ' WHEN 8 THEN 'Eight ' WHEN 9 THEN 'Nine ' ELSE '' END END + 'Crore ' ELSE '' END
                + CASE WHEN CAST(ROUND(ISNULL(SaleWt,0)*ISNULL(MatRt,0)*(100+ISNULL(Taxrt,0))/100,0) AS bigint) / 100000 % 100 > 0 THEN CASE WHEN CAST(ROUND(ISNULL(SaleWt,0)*ISNULL(MatRt,0)*(100+ISNULL(Taxrt,0))/100,0) AS bigint) / 100000 % 100 < 20 THEN CASE CAST(ROUND(ISNULL(SaleWt,0)*ISNULL(MatRt,0)*(100+ISNULL(Taxrt,0))/100,0) AS bigint) / 100000 % 100 WHEN 1 THEN 'One ' WHEN 2 THEN 'Two ' WHEN 3 THEN 'Three ' WHEN 4 THEN 'Four ' WHEN 5 THEN 'Five ' WHEN 6 THEN 'Six ' WHEN 7 THEN 'Seven ' WHEN 8 THEN 'Eight ' WHEN 9 THEN 'Nine ' WHEN 10 THEN 'Ten ' WHEN 11 THEN 'Eleven ' WHEN 12 THEN 'Twelve ' WHEN 13 THEN 'Thirteen ' WHEN 14 THEN 'Fourteen ' WHEN 15 THEN 'Fifteen ' WHEN 16 THEN 'Sixteen ' WHEN 17 THEN 'Seventeen ' WHEN 18 THEN 'Eighteen ' WHEN 19 THEN 'Nineteen ' ELSE '' END ELSE CASE CAST(ROUND(ISNULL(SaleWt,0)*ISNULL(MatRt,0)*(100+ISNULL(Taxrt,0))/100,0) AS bigint) / 100000 % 100 / 10 WHEN 2 THEN 'Twenty ' WHEN 3 THEN 'Thirty ' WHEN 4 THEN 'Forty ' WHEN 5 THEN 'Fifty ' WHEN 6 THEN 'Sixty ' WHEN 7 THEN 'Seventy ' WHEN 8 THEN 'Eighty ' WHEN 9 THEN 'Ninety ' ELSE '' END + CASE CAST(ROUND(ISNULL(SaleWt,0)*ISNULL(MatRt,0)*(100+ISNULL(Taxrt,0))/100,0) AS bigint) / 100000 % 100 % 10 WHEN 1 THEN 'One ' WHEN 2 THEN 'Two ' WHEN 3 THEN 'Three ' WHEN 4 THEN 'Four ' WHEN 5 THEN 'Five ' WHEN 6 THEN 'Six ' WHEN 7 THEN 'Seven ' WHEN 8 THEN 'Eight ' WHEN 9 THEN 'Nine ' ELSE '' END END + 'Lakh ' ELSE '' END
                + CASE WHEN CAST(ROUND(ISNULL(SaleWt,0)*ISNULL(MatRt,0)*(100+ISNULL(Taxrt,0))/100,0) AS bigint) / 1000 % 100 > 0 THEN CASE WHEN CAST(ROUND(ISNULL(SaleWt,0)*ISNULL(MatRt,0)*(100+ISNULL(Taxrt,0))/100,0) AS bigint) / 1000 % 100 < 20 THEN CASE CAST(ROUND(ISNULL(SaleWt,0)*ISNULL(MatRt,0)*(100+ISNULL(Taxrt,0))/100,0) AS bigint) / 1000 % 100 WHEN 1 THEN 'One ' WHEN 2 THEN 'Two ' WHEN 3 THEN 'Three ' WHEN 4 THEN 'Four ' WHEN 5 THEN 'Five ' WHEN 6 THEN 'Six ' WHEN 7 THEN 'Seven ' WHEN 8 THEN 'Eight ' WHEN 9 THEN 'Nine ' WHEN 10 THEN 'Ten ' WHEN 11 THEN 'Eleven ' WHEN 12 THEN 'Twelve ' WHEN 13 THEN 'Thirteen ' WHEN 14 THEN 'Fourteen ' WHEN 15 THEN 'Fifteen ' WHEN 16 THEN 'Sixteen ' WHEN 17 THEN 'Seventeen ' WHEN 18 THEN 'Eighteen ' WHEN 19 THEN 'Nineteen ' ELSE '' END ELSE CASE CAST(ROUND(ISNULL(SaleWt,0)*ISNULL(MatRt,0)*(100+ISNULL(Taxrt,0))/100,0) AS bigint) / 1000 % 100 / 10 WHEN 2 THEN 'Twenty ' WHEN 3 THEN 'Thirty ' WHEN 4 THEN 'Forty ' WHEN 5 THEN 'Fifty ' WHEN 6 THEN 'Sixty ' WHEN 7 THEN 'Seventy ' WHEN 8 THEN 'Eighty ' WHEN 9 THEN 'Ninety ' ELSE '' END + CASE CAST(ROUND(ISNULL(SaleWt,0)*ISNULL(MatRt,0)*(100+ISNULL(Taxrt,0))/100,0) AS bigint) / 1000 % 100 % 10 WHEN 1 THEN 'One ' WHEN 2 THEN 'Two ' WHEN 3 THEN 'Three ' WHEN 4 THEN 'Four ' WHEN 5 THEN 'Five ' WHEN 6 THEN 'Six ' WHEN 7 THEN 'Seven ' WHEN 8 THEN 'Eight ' WHEN 9 THEN 'Nine ' ELSE '' END END + 'Thousand ' ELSE '' END
                + CASE WHEN CAST(ROUND(ISNULL(SaleWt,0)*ISNULL(MatRt,0)*(100+ISNULL(Taxrt,0))/100,0) AS bigint) / 100 % 10 > 0 THEN (CASE CAST(ROUND(ISNULL(SaleWt,0)*ISNULL(MatRt,0)*(100+ISNULL(Taxrt,0))/100,0) AS bigint) / 100 % 10 WHEN 1 THEN 'One ' WHEN 2 THEN 'Two ' WHEN 3 THEN 'Three ' WHEN 4 THEN 'Four ' WHEN 5 THEN 'Five ' WHEN 6 THEN 'Six ' WHEN 7 THEN 'Seven ' WHEN 8 THEN 'Eight ' WHEN 9 THEN 'Nine ' ELSE '' END) + 'Hundred ' ELSE '' END
                + CASE WHEN CAST(ROUND(ISNULL(SaleWt,0)*ISNULL(MatRt,0)*(100+ISNULL(Taxrt,0))/100,0) AS bigint) % 100 < 20 THEN CASE CAST(ROUND(ISNULL(SaleWt,0)*ISNULL(MatRt,0)*(100+ISNULL(Taxrt,0))/100,0) AS bigint) % 100 WHEN 1 THEN 'One ' WHEN 2 THEN 'Two ' WHEN 3 THEN 'Three ' WHEN 4 THEN 'Four ' WHEN 5 THEN 'Five ' WHEN 6 THEN 'Six ' WHEN 7 THEN 'Seven ' WHEN 8 THEN 'Eight ' WHEN 9 THEN 'Nine ' WHEN 10 THEN 'Ten ' WHEN 11 THEN 'Eleven ' WHEN 12 THEN 'Twelve ' WHEN 13 THEN 'Thirteen ' WHEN 14 THEN 'Fourteen ' WHEN 15 THEN 'Fifteen ' WHEN 16 THEN 'Sixteen ' WHEN 17 THEN 'Seventeen ' WHEN 18 THEN 'Eighteen ' WHEN 19 THEN 'Nineteen ' ELSE '' END ELSE CASE CAST(ROUND(ISNULL(SaleWt,0)*ISNULL(MatRt,0)*(100+ISNULL(Taxrt,0))/100,0) AS bigint) % 100 / 10 WHEN 2 THEN 'Twenty ' WHEN 3 THEN 'Thirty ' WHEN 4 THEN 'Forty ' WHEN 5 THEN 'Fifty ' WHEN 6 THEN 'Sixty ' WHEN 7 THEN 'Seventy ' WHEN 8 THEN 'Eighty ' WHEN 9 THEN 'Ninety ' ELSE '' END + CASE CAST(ROUND(ISNULL(SaleWt,0)*ISNULL(MatRt,0)*(100+ISNULL(Taxrt,0))/100,0) AS bigint) % 100 % 10 WHEN 1 THEN 'One ' WHEN 2 THEN 'Two ' WHEN 3 THEN 'Three ' WHEN 4 THEN 'Four ' WHEN 5 THEN 'Five ' WHEN 6 THEN 'Six ' WHEN 7 THEN 'Seven ' WHEN 8 THEN 'Eight ' WHEN 9 THEN 'Nine ' ELSE '' END END
                + 'Only'
    )
)
GO

-- E-invoice QR image, one row per sale (made by the sale's insert trigger).
CREATE TABLE tbl_einvDet (
    snoinv int NOT NULL PRIMARY KEY,
    strqrc varbinary(max) NULL
)
GO

-- ---------------------------------------------------------------- receipts and payments
CREATE TABLE tblbanktranssale (
    SnoTr int IDENTITY(1,1) PRIMARY KEY,
    LedgNo int NULL,
    TrDt datetime NULL,
    EntryDt datetime NOT NULL DEFAULT (GETDATE()),
    InAmt decimal(18,2) NULL,
    OutAmt decimal(18,2) NULL,
    Remarks varchar(200) NULL,
    ModePay varchar(30) NULL
)
GO

-- ---------------------------------------------------------------- triggers
-- A buyer's closing balance = opening balance + live sales and debit notes - credit notes
-- - receipts (InAmt) + payments (OutAmt). Recomputed whenever any of these rows change.

-- New sale/note: next number for its user and document type; its tbl_einvDet row; buyer balance.
CREATE TRIGGER tr_saleDataMast_ins ON tbl_saleDataMast AFTER INSERT AS
BEGIN
    UPDATE tbl_saleDataMast
    SET invidnew = ISNULL((SELECT MAX(x.invidnew) FROM tbl_saleDataMast x
                           WHERE ISNULL(x.Username, '') = ISNULL(tbl_saleDataMast.Username, '')
                             AND ISNULL(x.invtyp, '') = ISNULL(tbl_saleDataMast.invtyp, '')
                             AND x.SnoSale NOT IN (SELECT SnoSale FROM inserted)), 0)
                 + (SELECT COUNT(*) FROM inserted i
                    WHERE ISNULL(i.Username, '') = ISNULL(tbl_saleDataMast.Username, '')
                      AND ISNULL(i.invtyp, '') = ISNULL(tbl_saleDataMast.invtyp, '')
                      AND i.SnoSale <= tbl_saleDataMast.SnoSale)
    WHERE SnoSale IN (SELECT SnoSale FROM inserted);

    INSERT INTO tbl_einvDet (snoinv) SELECT SnoSale FROM inserted;

    UPDATE tblsupdet2
    SET closingbal = ISNULL(opbal, 0)
        + ISNULL((SELECT SUM(CASE WHEN s.invtyp = 'CRN' THEN -s.InvAmtaftroff ELSE s.InvAmtaftroff END)
                  FROM tbl_saleDataMast s WHERE s.BuyNo = tblsupdet2.sno AND s.salestatus IS NULL), 0)
        - ISNULL((SELECT SUM(ISNULL(b.InAmt, 0) - ISNULL(b.OutAmt, 0))
                  FROM tblbanktranssale b WHERE b.LedgNo = tblsupdet2.sno), 0)
    WHERE sno IN (SELECT BuyNo FROM inserted);
END
GO

-- Changed or cancelled sale/note: buyer balances (old and new buyer).
CREATE TRIGGER tr_saleDataMast_upd ON tbl_saleDataMast AFTER UPDATE AS
BEGIN
    UPDATE tblsupdet2
    SET closingbal = ISNULL(opbal, 0)
        + ISNULL((SELECT SUM(CASE WHEN s.invtyp = 'CRN' THEN -s.InvAmtaftroff ELSE s.InvAmtaftroff END)
                  FROM tbl_saleDataMast s WHERE s.BuyNo = tblsupdet2.sno AND s.salestatus IS NULL), 0)
        - ISNULL((SELECT SUM(ISNULL(b.InAmt, 0) - ISNULL(b.OutAmt, 0))
                  FROM tblbanktranssale b WHERE b.LedgNo = tblsupdet2.sno), 0)
    WHERE sno IN (SELECT BuyNo FROM inserted) OR sno IN (SELECT BuyNo FROM deleted);
END
GO

-- Receipt/payment saved, changed or removed.
CREATE TRIGGER tr_banktranssale ON tblbanktranssale AFTER INSERT, UPDATE, DELETE AS
BEGIN
    UPDATE tblsupdet2
    SET closingbal = ISNULL(opbal, 0)
        + ISNULL((SELECT SUM(CASE WHEN s.invtyp = 'CRN' THEN -s.InvAmtaftroff ELSE s.InvAmtaftroff END)
                  FROM tbl_saleDataMast s WHERE s.BuyNo = tblsupdet2.sno AND s.salestatus IS NULL), 0)
        - ISNULL((SELECT SUM(ISNULL(b.InAmt, 0) - ISNULL(b.OutAmt, 0))
                  FROM tblbanktranssale b WHERE b.LedgNo = tblsupdet2.sno), 0)
    WHERE sno IN (SELECT LedgNo FROM inserted) OR sno IN (SELECT LedgNo FROM deleted);
END
GO

-- Buyer row changed (opening balance edited, or touched by Cash Receipts): recompute its balance.
CREATE TRIGGER tr_supdet2_upd ON tblsupdet2 AFTER UPDATE AS
BEGIN
    UPDATE tblsupdet2
    SET closingbal = ISNULL(opbal, 0)
        + ISNULL((SELECT SUM(CASE WHEN s.invtyp = 'CRN' THEN -s.InvAmtaftroff ELSE s.InvAmtaftroff END)
                  FROM tbl_saleDataMast s WHERE s.BuyNo = tblsupdet2.sno AND s.salestatus IS NULL), 0)
        - ISNULL((SELECT SUM(ISNULL(b.InAmt, 0) - ISNULL(b.OutAmt, 0))
                  FROM tblbanktranssale b WHERE b.LedgNo = tblsupdet2.sno), 0)
    WHERE sno IN (SELECT sno FROM inserted);
END
GO

-- ---------------------------------------------------------------- views
-- One row per sale/note with its buyer, tax, material (Sale Out stores tblmat2.MinId in MatNo,
-- the debit/credit note screen stores tblmat2.sno), Sale In token and seller (the user's
-- tblEInvMast row, else the first one).
CREATE VIEW vw_saledatamast AS
SELECT
    s.CrDrRem,
    s.invtyp AS InvTyp,
    s.Taxrt AS invtaxrt,
    m.matnm AS itname,
    s.invtyp + '/' + CAST(s.invidnew AS varchar(10)) AS invno,
    CONVERT(varchar(10), s.InvDt, 103) AS InvgatDate,
    m.HSNCd AS hsncode,
    s.MatRt AS rt,
    s.SaleWt AS totwt,
    s.InvAmtaftroff AS BefTcsAmt,
    s.InvAmtaftroff AS amtafttax,
    ROUND(ISNULL(s.SaleWt,0)*ISNULL(s.MatRt,0), 2) AS amtaftd,
    s.SaleWt AS unetwt,
    0 AS tcsamtit,
    s.SnoSale AS snoinv,
    s.invidnew AS tokenno,
    s.shipstatenm,
    s.PrNm,
    s.ShipTradeNm,
    s.trdtid,
    s.invidnew AS InvIdNew2,
    s.invtyp AS InvCd,
    s.InvAmtaftroff,
    s.salestatus,
    s.emptywt,
    s.grosswt,
    CAST(NULL AS decimal(18,2)) AS RoytNo,
    s.saletyp,
    s.saleunit AS SaleUnit,
    ROUND(ISNULL(s.SaleWt,0)*ISNULL(s.MatRt,0)*ISNULL(s.Taxrt,0)/100, 2) AS TaxAmt,
    s.SnoSale,
    s.InvoiceNo,
    s.ENTRYDt,
    s.BuyNo,
    s.TaxNo,
    s.Taxrt,
    s.MatNo,
    s.MatRt,
    s.SaleWt,
    ISNULL(s.SaleWt,0)*ISNULL(s.MatRt,0) AS SaleWtAmt,
    s.EntryBy,
    t.TaxNm,
    m.matnm,
    s.supfrm,
    s.Amt,
    s.InvAmt,
    s.vehno,
    CAST(s.invidnew AS varchar(30)) AS InvIdNew,
    s.InvDt,
    '' AS tinnop,
    s.loctn,
    m.HSNCd,
    s.GSTCd,
    s.sgstrt,
    s.cgstrt,
    s.igstrt,
    s.sgstamt,
    s.cgstamt,
    s.igstamt,
    s.roff,
    s.gstdestncd,
    s.PartyGstCd,
    LEFT(s.GSTCd, 2) AS GSTStCdC,
    CAST(ISNULL(s.GSTStCd, b.GSTStCd) AS varchar(2)) AS GSTStCd,
    CASE WHEN MONTH(s.InvDt) >= 4
         THEN CAST(YEAR(s.InvDt) AS varchar(4)) + '/' + CAST(YEAR(s.InvDt) + 1 AS varchar(4))
         ELSE CAST(YEAR(s.InvDt) - 1 AS varchar(4)) + '/' + CAST(YEAR(s.InvDt) AS varchar(4)) END AS finyr,
    s.deladd1,
    s.deladd2,
    s.AddLn1,
    s.AddLn2,
    s.city,
    s.bstate,
    s.pincd,
    CAST(s.ShipStCd AS varchar(2)) AS ShipStCd,
    s.ShipPinCd,
    s.destntn,
    s.ShipCity,
    s.ShippAdd1,
    s.ShipLegalNm,
    s.shipgstno,
    s.EInvStateNm,
    s.AckDtchar,
    s.irnnostr,
    s.acknostr,
    s.einvgen,
    s.mobno,
    s.emailoff,
    CAST(NULL AS varchar(10)) AS REMOD2,
    CAST(NULL AS varchar(10)) AS depotared,
    CAST(NULL AS varchar(10)) AS OthDet,
    CAST(NULL AS varchar(10)) AS printed,
    e.OurStateNm AS oURstnM,
    i.justdt AS JUSTDT,
    s.justrem,
    s.AddLn1 AS Add1,
    s.AddLn2 AS Add2,
    s.bstate AS add3,
    s.PrNm AS LedgLegalNm,
    s.pincd AS BuyPinCd,
    s.mobno AS GStMobNo,
    s.emailoff AS supemail,
    e.OurGStNo,
    e.OurLegalNm,
    e.OurAdd1,
    e.OurAdd2,
    e.OurPinCd,
    e.OurPh,
    e.OurStateNm AS ourstatenm,
    e.OurLoc,
    e.OurStCd,
    e.OurEmail,
    s.Username,
    s.einvyn,
    m.sno AS MatId,
    s.ShippAdd2,
    s.saletypNew,
    0 AS counterrt,
    s.AddLn2 AS GSTAdd2
FROM tbl_saleDataMast s
LEFT JOIN tblsupdet2 b ON b.sno = s.BuyNo
LEFT JOIN tblTaxMast t ON t.sno = s.TaxNo
LEFT JOIN tblmat2 m ON m.sno = CASE WHEN s.invtyp = 'INV'
                                    THEN (SELECT MIN(m2.sno) FROM tblmat2 m2 WHERE m2.MinId = s.MatNo)
                                    ELSE s.MatNo END
LEFT JOIN tbl_saleDataMastIn i ON i.sno = s.InSno
LEFT JOIN tblEInvMast e ON e.Id = ISNULL((SELECT MIN(e2.Id) FROM tblEInvMast e2 WHERE e2.Username = s.Username),
                                         (SELECT MIN(e3.Id) FROM tblEInvMast e3))
GO

-- All transaction types (same rows and columns as vw_saledatamast).
CREATE VIEW vw_saledatamastallTr AS
SELECT * FROM vw_saledatamast
GO

-- GST detail lines of a sale/note (one line per sale).
CREATE VIEW vw_saledetgst AS
SELECT * FROM vw_saledatamast
GO

-- The printed e-invoice: sale + QR image + seller.
CREATE VIEW vw_prQrCodeEinvDet AS
SELECT
    '*' + ISNULL(v.acknostr, '') + '*' AS BCAcknoStr,
    CAST(v.cgstamt AS decimal(18,2)) AS InvCGSTAmt,
    CAST(v.igstamt AS decimal(18,2)) AS InvIGSTAmt,
    CAST(v.sgstamt AS decimal(18,2)) AS InvSGSTAmt,
    CASE WHEN ISNULL(v.AckDtchar, '') = '' THEN NULL ELSE CONVERT(datetime, v.AckDtchar, 120) END AS AckDtchar,
    v.irnnostr,
    v.acknostr,
    v.supemail AS SupEmail,
    CAST(NULL AS varchar(70)) AS OutMachNm,
    v.BuyPinCd,
    v.LedgLegalNm,
    v.einvgen AS EInvGen,
    CAST(NULL AS varchar(50)) AS IRNNo,
    CAST(0 AS decimal(18,2)) AS TCSAmtIt,
    CAST(0 AS decimal(18,2)) AS TCSAmt,
    CAST(NULL AS varchar(3)) AS TcsApp,
    CAST(0 AS decimal(18,2)) AS TCSRt,
    CAST(NULL AS varchar(70)) AS DrNm,
    CAST(NULL AS varchar(70)) AS DrMobNo,
    CAST(0 AS decimal(18,2)) AS counterrt,
    v.loctn AS StkYardNm,
    CAST(v.sgstrt AS decimal(18,2)) AS sgst,
    CAST(v.cgstrt AS decimal(18,2)) AS cgst,
    CAST(v.igstrt AS decimal(18,2)) AS igst,
    v.hsncode,
    v.saletyp AS SaleTyp,
    v.saletypNew AS SaleTyp2,
    CAST(0 AS decimal(18,2)) AS RoyAmt,
    v.SnoSale AS snoinvit,
    CAST(NULL AS decimal(18,3)) AS oldunwt,
    v.itname,
    CAST(NULL AS decimal(18,3)) AS oldwt,
    v.SnoSale AS snoinv,
    v.invno,
    v.InvIdNew AS tokenno,
    v.InvDt AS tokendt,
    CONVERT(varchar(10), v.InvDt, 103) AS tkndt,
    CAST(v.SnoSale AS decimal(18,0)) AS tknno,
    CAST(NULL AS int) AS loctnno,
    v.BuyNo AS buyno,
    CAST(NULL AS int) AS transno,
    v.vehno,
    CAST(NULL AS varchar(25)) AS billtyp,
    CAST(NULL AS varchar(25)) AS desptyp,
    CAST(NULL AS varchar(70)) AS frmtyp,
    CAST(0 AS decimal(18,2)) AS frtcharges,
    CAST(0 AS decimal(18,2)) AS staxfrt,
    CAST(0 AS decimal(18,2)) AS unldgcharges1,
    v.ENTRYDt AS entrydt,
    v.EntryBy AS entryby,
    CAST(NULL AS decimal(18,2)) AS creditlimit,
    v.supfrm AS SupFrm,
    v.PrNm AS SupCPName,
    CAST(NULL AS varchar(10)) AS billed,
    CAST(NULL AS varchar(50)) AS ordby,
    CAST(NULL AS varchar(20)) AS form38no,
    CAST(v.SaleWt AS decimal(18,3)) AS wt,
    CAST(v.SaleWt AS decimal(18,3)) AS unetwt,
    CAST(v.SaleWt AS decimal(18,3)) AS netwt,
    CAST(0 AS decimal(18,2)) AS loadingamt,
    CAST(NULL AS varchar(10)) AS tared,
    v.emptywt,
    v.grosswt,
    v.SaleUnit AS saleunit,
    CAST(v.MatRt AS decimal(18,2)) AS Rt,
    CAST(v.amtaftd AS decimal(18,2)) AS damt,
    CAST(v.amtaftd AS decimal(18,2)) AS amtaftd,
    v.TaxNm AS taxtyp,
    CAST(v.Taxrt AS decimal(18,2)) AS taxrt,
    CAST(v.TaxAmt AS decimal(18,2)) AS taxamt,
    CAST(0 AS decimal(18,2)) AS Royrt,
    CAST(v.InvAmt AS decimal(18,2)) AS amtafttax,
    CAST(v.amtaftd AS decimal(18,2)) AS invtotamt,
    CAST(v.TaxAmt AS decimal(18,2)) AS invtaxamt,
    CAST(v.InvAmtaftroff AS decimal(18,2)) AS invnetamt,
    CAST(v.roff AS decimal(18,2)) AS roff,
    v.Amt AS amtinwords,
    CAST(NULL AS varchar(10)) AS frmcyesno,
    CAST(NULL AS varchar(50)) AS frmcno,
    CAST(NULL AS datetime) AS frmcdt,
    CAST(NULL AS varchar(50)) AS frmjno,
    CAST(0 AS decimal(18,2)) AS frtamt,
    CAST(0 AS decimal(18,2)) AS stfrtamt,
    CAST(0 AS decimal(18,2)) AS unldgamt,
    CAST(0 AS decimal(18,2)) AS vatrt,
    CAST(0 AS decimal(18,2)) AS vatamt,
    CAST(0 AS decimal(18,2)) AS cstrt,
    CAST(0 AS decimal(18,2)) AS cstamt,
    CAST(0 AS decimal(18,2)) AS frtrt,
    CAST(0 AS decimal(18,2)) AS Expr1,
    CAST(0 AS decimal(18,2)) AS stfrt,
    CAST(0 AS decimal(18,2)) AS Expr2,
    CAST(0 AS decimal(18,2)) AS unldgrt,
    CAST(0 AS decimal(18,2)) AS Expr3,
    CAST(NULL AS datetime) AS frmcrecdt,
    CAST(NULL AS varchar(50)) AS grnno,
    CAST(NULL AS datetime) AS grndt,
    CAST(0 AS decimal(18,2)) AS wtcharge,
    v.InvDt AS invdt,
    CAST(NULL AS varchar(10)) AS depotprinted,
    CAST(NULL AS varchar(80)) AS SaudaTax,
    CAST(NULL AS decimal(18,2)) AS RunBal,
    CAST(NULL AS varchar(50)) AS transtkn,
    v.destntn,
    v.add3 AS Add3,
    v.PartyGstCd AS BuyGSTCode,
    v.GSTStCdC AS statecd,
    v.Add1,
    v.Add2,
    v.bstate AS StateNm,
    v.city AS SupCity,
    v.mobno AS MobNo,
    v.GSTCd AS SupTinNo,
    CAST(NULL AS datetime) AS outtime,
    CAST(0 AS decimal(18,2)) AS frt2pay,
    CAST(NULL AS varchar(50)) AS buysel,
    v.justrem,
    CAST(NULL AS int) AS remod2,
    CAST(NULL AS decimal(18,3)) AS delqty,
    CAST(NULL AS float) AS snosauda,
    v.finyr AS fy,
    CAST(NULL AS int) AS depotared,
    CAST(0 AS decimal(18,2)) AS unldgcharges,
    0 AS advtaxfrmc,
    CAST(NULL AS varchar(150)) AS OthDet,
    CAST(NULL AS varchar(3)) AS printed,
    CAST(NULL AS int) AS snofrtac,
    v.GSTStCd AS gststcd,
    v.GSTCd AS gstcd,
    q.strqrc,
    v.OurGStNo,
    v.OurLegalNm,
    v.OurAdd1,
    v.OurAdd2,
    v.OurLoc,
    v.OurPinCd,
    v.OurStCd,
    v.OurPh,
    v.OurEmail,
    v.InvTyp AS invtyp,
    v.InvAmt,
    v.InvAmtaftroff,
    v.shipstatenm,
    v.ShipStCd,
    v.shipgstno,
    v.ShipLegalNm,
    v.ShipTradeNm,
    v.ShippAdd1,
    v.ShippAdd2,
    v.ShipCity,
    v.ShipPinCd,
    v.CrDrRem
FROM vw_saledatamast v
LEFT JOIN tbl_einvDet q ON q.snoinv = v.SnoSale
GO

-- Buyer-wise material rate: the rate of the buyer's latest live sale of each material.
CREATE VIEW vw_MatRtDet AS
SELECT v.BuyNo AS BuyId, v.MatId, v.supfrm, v.matnm AS MatNm, v.MatRt
FROM vw_saledatamast v
WHERE v.salestatus IS NULL AND v.MatId IS NOT NULL
  AND v.SnoSale = (SELECT MAX(w.SnoSale) FROM vw_saledatamast w
                   WHERE w.BuyNo = v.BuyNo AND w.MatId = v.MatId AND w.salestatus IS NULL)
GO

-- ---------------------------------------------------------------- procedures
-- Ledger statement of the buyer named @achead from @date1 to @date2: opening balance line,
-- then sales/notes and receipts/payments by date, with the running balance (debit positive).
CREATE PROCEDURE LedgStatement @date1 datetime, @date2 datetime, @achead varchar(150)
AS
BEGIN
    SET NOCOUNT ON;
    WITH Lines AS (
        SELECT b.sno AS LedgNo, b.supfrm AS LedgerName, @date1 AS TrDate, 0 AS Kind, 0 AS RefNo,
               'Opening Balance' AS Particulars, '' AS DocNo, '' AS Narration,
               CAST(ISNULL(b.opbal, 0)
                    + ISNULL((SELECT SUM(CASE WHEN s.invtyp = 'CRN' THEN -s.InvAmtaftroff ELSE s.InvAmtaftroff END)
                              FROM tbl_saleDataMast s
                              WHERE s.BuyNo = b.sno AND s.salestatus IS NULL AND s.InvDt < @date1), 0)
                    - ISNULL((SELECT SUM(ISNULL(r.InAmt, 0) - ISNULL(r.OutAmt, 0))
                              FROM tblbanktranssale r
                              WHERE r.LedgNo = b.sno AND r.TrDt < @date1), 0) AS decimal(18,2)) AS Amount
        FROM tblsupdet2 b
        WHERE b.supfrm = @achead
        UNION ALL
        SELECT b.sno, b.supfrm, s.InvDt, 1, s.SnoSale,
               CASE s.invtyp WHEN 'CRN' THEN 'Credit Note' WHEN 'DBN' THEN 'Debit Note' ELSE 'Sale' END,
               s.invtyp + '/' + CAST(s.invidnew AS varchar(10)),
               ISNULL(s.vehno, ''),
               CAST(CASE WHEN s.invtyp = 'CRN' THEN -s.InvAmtaftroff ELSE s.InvAmtaftroff END AS decimal(18,2))
        FROM tblsupdet2 b
        INNER JOIN tbl_saleDataMast s ON s.BuyNo = b.sno
        WHERE b.supfrm = @achead AND s.salestatus IS NULL AND s.InvDt BETWEEN @date1 AND @date2
        UNION ALL
        SELECT b.sno, b.supfrm, r.TrDt, 2, r.SnoTr,
               CASE WHEN ISNULL(r.InAmt, 0) <> 0 THEN 'Receipt' ELSE 'Payment' END,
               ISNULL(r.ModePay, ''),
               ISNULL(r.Remarks, ''),
               CAST(ISNULL(r.OutAmt, 0) - ISNULL(r.InAmt, 0) AS decimal(18,2))
        FROM tblsupdet2 b
        INNER JOIN tblbanktranssale r ON r.LedgNo = b.sno
        WHERE b.supfrm = @achead AND r.TrDt BETWEEN @date1 AND @date2
    )
    SELECT LedgerName, @date1 AS FromDate, @date2 AS ToDate, TrDate, Particulars, DocNo, Narration,
           CASE WHEN Amount > 0 THEN Amount ELSE 0 END AS Debit,
           CASE WHEN Amount < 0 THEN -Amount ELSE 0 END AS Credit,
           SUM(Amount) OVER (PARTITION BY LedgNo ORDER BY TrDate, Kind, RefNo) AS Balance
    FROM Lines
    ORDER BY LedgNo, TrDate, Kind, RefNo
END
GO

-- Every ledger's balances for @date1 to @date2 (debit positive).
CREATE PROCEDURE LedgStatementNew @date1 datetime, @date2 datetime
AS
BEGIN
    SET NOCOUNT ON;
    SELECT LedgerName, FromDate, ToDate, OpeningBal, Debit, Credit,
           OpeningBal + Debit - Credit AS ClosingBal
    FROM (
        SELECT b.sno AS LedgNo, b.supfrm AS LedgerName, @date1 AS FromDate, @date2 AS ToDate,
               CAST(ISNULL(b.opbal, 0)
                    + ISNULL((SELECT SUM(CASE WHEN s.invtyp = 'CRN' THEN -s.InvAmtaftroff ELSE s.InvAmtaftroff END)
                              FROM tbl_saleDataMast s
                              WHERE s.BuyNo = b.sno AND s.salestatus IS NULL AND s.InvDt < @date1), 0)
                    - ISNULL((SELECT SUM(ISNULL(r.InAmt, 0) - ISNULL(r.OutAmt, 0))
                              FROM tblbanktranssale r
                              WHERE r.LedgNo = b.sno AND r.TrDt < @date1), 0) AS decimal(18,2)) AS OpeningBal,
               CAST(ISNULL((SELECT SUM(s.InvAmtaftroff) FROM tbl_saleDataMast s
                            WHERE s.BuyNo = b.sno AND s.salestatus IS NULL AND ISNULL(s.invtyp, '') <> 'CRN'
                              AND s.InvDt BETWEEN @date1 AND @date2), 0)
                    + ISNULL((SELECT SUM(r.OutAmt) FROM tblbanktranssale r
                              WHERE r.LedgNo = b.sno AND r.TrDt BETWEEN @date1 AND @date2), 0) AS decimal(18,2)) AS Debit,
               CAST(ISNULL((SELECT SUM(s.InvAmtaftroff) FROM tbl_saleDataMast s
                            WHERE s.BuyNo = b.sno AND s.salestatus IS NULL AND s.invtyp = 'CRN'
                              AND s.InvDt BETWEEN @date1 AND @date2), 0)
                    + ISNULL((SELECT SUM(r.InAmt) FROM tblbanktranssale r
                              WHERE r.LedgNo = b.sno AND r.TrDt BETWEEN @date1 AND @date2), 0) AS decimal(18,2)) AS Credit
        FROM tblsupdet2 b
    ) x
    ORDER BY LedgerName, LedgNo
END
GO

-- ---------------------------------------------------------------- seed rows
INSERT INTO tblusersac2 (username, pwd, userrole, isactive) VALUES ('admin', 'admin123', 'admin', 'yes')
GO

-- States and union territories with their GST state codes.
INSERT INTO tblstates (statenm, statecd) VALUES
('Jammu and Kashmir', '01'),
('Himachal Pradesh', '02'),
('Punjab', '03'),
('Chandigarh', '04'),
('Uttarakhand', '05'),
('Haryana', '06'),
('Delhi', '07'),
('Rajasthan', '08'),
('Uttar Pradesh', '09'),
('Bihar', '10'),
('Sikkim', '11'),
('Arunachal Pradesh', '12'),
('Nagaland', '13'),
('Manipur', '14'),
('Mizoram', '15'),
('Tripura', '16'),
('Meghalaya', '17'),
('Assam', '18'),
('West Bengal', '19'),
('Jharkhand', '20'),
('Odisha', '21'),
('Chhattisgarh', '22'),
('Madhya Pradesh', '23'),
('Gujarat', '24'),
('Dadra and Nagar Haveli and Daman and Diu', '26'),
('Maharashtra', '27'),
('Karnataka', '29'),
('Goa', '30'),
('Lakshadweep', '31'),
('Kerala', '32'),
('Tamil Nadu', '33'),
('Puducherry', '34'),
('Andaman and Nicobar Islands', '35'),
('Telangana', '36'),
('Andhra Pradesh', '37'),
('Ladakh', '38')
GO
