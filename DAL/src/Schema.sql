-- The ERP's database for PostgreSQL: only the tables, columns, views and functions the code uses.
-- Running it again starts the database afresh.
DROP SCHEMA IF EXISTS public CASCADE;
CREATE SCHEMA public;

-- T-SQL joins strings with +.
CREATE FUNCTION text_concat(a text, b text) RETURNS text AS 'SELECT a || b' LANGUAGE sql IMMUTABLE;
CREATE OPERATOR + (LEFTARG = text, RIGHTARG = text, FUNCTION = text_concat);

-- Named queries that SqlComClass.MessageSqlDataTable runs: @p0, @p1, ... are the values passed,
-- as parameters; {0}, {1}, ... are the same values as SQL text (filters).
CREATE TABLE SysMessageSql (SqlName varchar(50) PRIMARY KEY, SqlText text NOT NULL);

-- The operation log that CommonDAO.InsertLogData writes.
CREATE TABLE SysLog (LogID serial PRIMARY KEY, FieldValue text, FunCode varchar(30), OperCode varchar(20),
    OperResult varchar(20), LogTime timestamp);

-- The basic settings (one row).
CREATE TABLE SysBasicSetting (BuyerCodeLen int, UpdatePath varchar(200));
INSERT INTO SysBasicSetting VALUES (0, '');

-- Login
CREATE TABLE SysUser (UserCode varchar(20) PRIMARY KEY, UserName varchar(50), PwdCode varchar(50) NOT NULL DEFAULT '',
    LoginState boolean NOT NULL DEFAULT false);
CREATE TABLE SysLoginLog (LogID serial PRIMARY KEY, UserCode varchar(20), UserName varchar(50), LgBool boolean, LgTime timestamp);

-- ADM
CREATE TABLE ADM_WorkMsg (MsgCode varchar(30) PRIMARY KEY, UserCode varchar(20), MsgText text, SendTime timestamp, ReadBool boolean);
CREATE TABLE ADM_WorkOrder (OrderCode varchar(30) PRIMARY KEY, UserCode varchar(20), OrderText text, State varchar(10));
CREATE TABLE ADM_WorkParameter (UserCode varchar(20) PRIMARY KEY, RefreshTime int, ShowMsgBool boolean);
CREATE TABLE ADM_WorkReportModul (UserCode varchar(20), ReportBool boolean, ModulCode varchar(30), ModulName varchar(50),
    PRIMARY KEY (UserCode, ReportBool, ModulCode));
INSERT INTO SysMessageSql VALUES
    ('GetWorkMsg', 'select * from ADM_WorkMsg where UserCode=@p0 {1} order by SendTime desc, MsgCode'),
    ('GetWorkOrder', 'select * from ADM_WorkOrder where UserCode=@p0 and (@p1='''' or State=@p1) {2} order by OrderCode'),
    ('GetWorkParameter', 'select * from ADM_WorkParameter where UserCode=@p0'),
    ('GetWorkReportModul', 'select * from ADM_WorkReportModul where UserCode=@p0 and ReportBool=@p1 {2} order by ModulCode');

-- ARP
CREATE TABLE ARP_OrderSort (OrderSort varchar(20) PRIMARY KEY, OrderSortName varchar(50));
-- The function list: one entry for each order sort, named after it.
CREATE TABLE ARP_OrderSortFun (OrderSort varchar(20) PRIMARY KEY, FunName varchar(50));
CREATE TABLE ARP_GatherAccount (OrderSort varchar(20), OrderCode varchar(40), OrderDate timestamp, BuyerCode varchar(20),
    OrderType int NOT NULL DEFAULT 0, CheckBool boolean NOT NULL DEFAULT false, CheckPsn varchar(20), PRIMARY KEY (OrderSort, OrderCode));
CREATE TABLE ARP_GatherAccountS (OrderSort varchar(20), OrderCode varchar(40), OrderItem int, UnitPrice numeric(18,6) NOT NULL DEFAULT 0,
    ContactNumMain numeric(18,6) NOT NULL DEFAULT 0, UnitPriceMain numeric(18,6) NOT NULL DEFAULT 0, PRIMARY KEY (OrderSort, OrderCode, OrderItem));
CREATE TABLE ARP_GatherAccountLC (GahterAccountCode varchar(40), OrderSort varchar(20), OrderCode varchar(40), MoneyCode varchar(10), AccountType varchar(10));
INSERT INTO SysMessageSql VALUES
    ('GetOrderSort', 'select * from ARP_OrderSort where 1=1 {0} order by OrderSort'),
    ('GetARPGatherAccount', 'select * from ARP_GatherAccount where 1=1 {0} order by OrderSort, OrderCode'),
    ('GetARPGatherAccountInfo', 'select * from ARP_GatherAccount where OrderSort=@p0 and OrderCode=@p1 {2}'),
    ('GetAInfo', 'select OrderCode from ARP_GatherAccount where OrderSort=@p0 and OrderCode=@p1'),
    ('GetARPGatherAccountS', 'select * from ARP_GatherAccountS where 1=1 {0} order by OrderSort, OrderCode, OrderItem'),
    ('GetARPLC', 'select * from ARP_GatherAccountLC where 1=1 {0} order by GahterAccountCode');

-- CDM
-- Customers: BuyerSign holds CustomCommon.CheckStatus. Their unit prices of goods.
CREATE TABLE CDM_WHBuyer (BuyerCode varchar(20) PRIMARY KEY, BuyerName varchar(100), BuyerShort varchar(50),
    BuyerSign smallint NOT NULL DEFAULT 0, TaxType varchar(20));
CREATE TABLE CDM_WHBuyerPrice (BuyerCode varchar(20), GoodsCode varchar(30), UnitPrice numeric(18,6) NOT NULL,
    PRIMARY KEY (BuyerCode, GoodsCode));
CREATE FUNCTION Getbuyertaxtype(text) RETURNS varchar AS 'SELECT TaxType FROM CDM_WHBuyer WHERE BuyerCode = $1' LANGUAGE sql STABLE;
-- Barcode settings and pictures; bill print formats, whose OrderCode is the OrderSort followed by a number.
CREATE TABLE CDM_Barcode1 (cMC01 varchar(20), cMC02 varchar(20), cMC03 varchar(100), PRIMARY KEY (cMC01, cMC02));
CREATE TABLE CDM_Barcode2 (bc2id varchar(20) PRIMARY KEY, Pic1 bytea, Pic2 bytea, Pic3 bytea, Pic4 bytea, Pic5 bytea);
CREATE TABLE CDM_WHBillPF (OrderSort varchar(20), OrderCode varchar(30), PFName varchar(100), PRIMARY KEY (OrderSort, OrderCode));
-- A value "" of GetBarcode1 and GetBillPF lists all. GetBuyer1 takes ValidateData's condition as {1}.
INSERT INTO SysMessageSql VALUES
    ('GetBuyer', 'select * from CDM_WHBuyer where 1=1 {0} order by BuyerCode'),
    ('GetBuyer1', 'select * from CDM_WHBuyer where 1=1 {1} order by BuyerCode'),
    ('GetIBuyer', 'select BuyerCode from CDM_WHBuyer where 1=1 {0}'),
    ('GetGoodsBuyerPrice', 'select * from CDM_WHBuyerPrice where GoodsCode=@p0 and BuyerCode=@p1'),
    ('GetGoodsBuyerPriceXh', 'select * from CDM_WHBuyerPrice where {0}'),
    ('GetBarcode1', 'select * from CDM_Barcode1 where @p0='''' or cMC01=@p0 order by cMC01, cMC02'),
    ('Getbarcode1Inf', 'select * from CDM_Barcode1 where 1=1 {0} order by cMC01, cMC02'),
    ('Getbarcode2Info', 'select * from CDM_Barcode2 order by bc2id'),
    ('GetBillPF', 'select * from CDM_WHBillPF where @p0='''' or OrderSort=@p0 order by OrderSort, OrderCode'),
    ('GetBillPF1', 'select * from CDM_WHBillPF where 1=1 {0} order by OrderSort, OrderCode');

-- INV stock on hand, shared by the INV documents (which post to it), base settings and reports.
-- Other parts add the columns they need with ALTER TABLE in their own section.
CREATE TABLE INV_Stock (cGoodsCode varchar(30), cStockCode varchar(20), iNum numeric(18,4) NOT NULL DEFAULT 0,
    PRIMARY KEY (cGoodsCode, cStockCode));

-- INV documents
-- One row per document line, the header fields repeated on each; a row without goods is a
-- document's header before its first line. AK, CT, PB and TG are records keyed by their 01 and 02.
CREATE TABLE INVAJ (cAJ01 varchar(10), cAJ02 varchar(30), cAJ03 varchar(10), cAJ04 varchar(30), dAJ06 timestamp,
    cAJ07 varchar(200), dMM01 timestamp, cUS01 varchar(20), cCH01 varchar(20), dCH06 timestamp, iState int,
    cGoodsCode varchar(30), cStockCode varchar(20), iQty numeric(18,4));
CREATE TABLE INVCS (cCS01 varchar(10), cCS03 varchar(30), dCS06 timestamp, cCS09 varchar(20), cCS10 varchar(20),
    dCS11 timestamp, cCS12 varchar(200), cGoodsCode varchar(30), cStockCode varchar(20), iQty numeric(18,4));
CREATE TABLE INVPA (cPA01 varchar(10), cPA03 varchar(30), cGoodsCode varchar(30), cStockCode varchar(20),
    iQty numeric(18,4));
CREATE TABLE INVTF (cTF01 varchar(10), cTF03 varchar(30), cGoodsCode varchar(30), cStockCode varchar(20),
    cInStockCode varchar(20), iQty numeric(18,4));
CREATE TABLE INVAK (cAK01 varchar(20), cAK02 varchar(30), cAK03 varchar(200), PRIMARY KEY (cAK01, cAK02));
CREATE TABLE INVCT (cCT01 varchar(20), cCT02 varchar(30), cCT03 varchar(200), PRIMARY KEY (cCT01, cCT02));
CREATE TABLE INVPB (cPB01 varchar(20), cPB02 varchar(30), cPB03 varchar(200), PRIMARY KEY (cPB01, cPB02));
CREATE TABLE INVTG (cTG01 varchar(20), cTG02 varchar(30), cTG03 varchar(200), PRIMARY KEY (cTG01, cTG02));
-- AJ's report data: each line with the stock on hand (iNum) of its goods in its stock; the
-- document is named by cOrderSort and XH_RCVKey+XH_SendKey.
CREATE VIEW vINVAJReport AS SELECT a.*, a.cAJ01 AS cOrderSort, a.cAJ02::text AS XH_RCVKey, ''::text AS XH_SendKey,
    COALESCE(s.iNum, 0) AS iNum FROM INVAJ a LEFT JOIN INV_Stock s ON s.cGoodsCode = a.cGoodsCode AND s.cStockCode = a.cStockCode;

-- INV base settings
CREATE TABLE INVSS (Code varchar(20) PRIMARY KEY, Name varchar(100));
CREATE TABLE INVST (cdpid varchar(20) PRIMARY KEY, cdpName varchar(100));
CREATE TABLE INVMA (cMA06 varchar(30) PRIMARY KEY, cGoodsName varchar(100), cUnit varchar(20), cBzUnit varchar(20),
    cVenderCode varchar(20), bBatch boolean NOT NULL DEFAULT false, bControl boolean NOT NULL DEFAULT false,
    bInControl boolean NOT NULL DEFAULT false, bExcessPay boolean NOT NULL DEFAULT false,
    iMaxNum numeric(18,4) NOT NULL DEFAULT 0, iSafeNum numeric(18,4) NOT NULL DEFAULT 0,
    iPrice numeric(18,4) NOT NULL DEFAULT 0, cdpid varchar(20) REFERENCES INVST, imgPic bytea);
-- One cUnit holds iRate of the item's base unit (INVMA.cUnit).
CREATE TABLE INVSU (cGoodsCode varchar(30) REFERENCES INVMA ON DELETE CASCADE, cUnit varchar(20),
    iRate numeric(18,6) NOT NULL DEFAULT 1, PRIMARY KEY (cGoodsCode, cUnit));
-- Unit prices of an item: for customer cCode when bSale, else from supplier cCode; in effect from dStart.
CREATE TABLE INVMA_Price (cGoodsCode varchar(30), cCode varchar(20), bSale boolean NOT NULL, cTaxType varchar(20) NOT NULL DEFAULT '',
    iTax numeric(9,4) NOT NULL DEFAULT 0, cPriceType varchar(20) NOT NULL DEFAULT '', iUnitPrice numeric(18,6) NOT NULL,
    dStart date NOT NULL DEFAULT current_date);
-- The document lines that ReCheckExcessPayNum, ReBatchGoodsPayBool and ReUnitToOrderUseByDelBool read:
-- the lines of AJ, PA and TF, in the item's base unit.
CREATE VIEW INVMA_OrderLine AS SELECT l.OrderSort, l.OrderCode, l.cGoodsCode, l.cStockCode, m.cUnit, l.iNum FROM (
    SELECT cAJ01 AS OrderSort, cAJ02 AS OrderCode, cGoodsCode, cStockCode, iQty AS iNum FROM INVAJ
    UNION ALL SELECT cPA01, cPA03, cGoodsCode, cStockCode, iQty FROM INVPA
    UNION ALL SELECT cTF01, cTF03, cGoodsCode, cStockCode, iQty FROM INVTF) l JOIN INVMA m ON m.cMA06 = l.cGoodsCode;
-- The stock of an item in one stock, or in all stocks for ''.
CREATE FUNCTION INV_StockNum(g text, s text) RETURNS numeric AS
    'SELECT coalesce(sum(iNum), 0) FROM INV_Stock WHERE cGoodsCode = g AND (s = '''' OR cStockCode = s)' LANGUAGE sql STABLE;
-- How many base units one unit u of item g holds (1 for its base unit), null for a unit it lacks.
CREATE FUNCTION INVSU_Rate(g text, u text) RETURNS numeric AS
    'SELECT coalesce((SELECT iRate FROM INVSU WHERE cGoodsCode = g AND cUnit = u), (SELECT 1 FROM INVMA WHERE cMA06 = g AND cUnit = u))'
    LANGUAGE sql STABLE;

-- INV reports
-- PL documents: one row per line, issuing iQty of goods cGoodsCode from stock cStockCode.
CREATE TABLE INVPL (cPL01 varchar(10), cPL03 varchar(30), dPL06 timestamp, cGoodsCode varchar(30), cStockCode varchar(20),
    iQty numeric(18,4));

-- PUR
-- Suppliers: iCheckStatus holds CustomCommon.CheckStatus; cLevel the rating VenderLevel gives from the
-- delivery and quality scores.
CREATE TABLE PUR_Vender (cVenderCode varchar(20) PRIMARY KEY, cVenderName varchar(100), iCheckStatus smallint NOT NULL DEFAULT 0,
    cTaxType varchar(20), iTax numeric(18,4) NOT NULL DEFAULT 0, iDeliveryScore numeric(18,4) NOT NULL DEFAULT 0,
    iQualityScore numeric(18,4) NOT NULL DEFAULT 0, cLevel varchar(2));
