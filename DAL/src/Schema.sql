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

-- ADM

-- ARP

-- CDM
CREATE TABLE CDM_WHBuyer (BuyerCode varchar(20) PRIMARY KEY, BuyerName varchar(100));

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

-- INV reports

-- PUR
