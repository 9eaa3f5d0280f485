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

-- INV base settings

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
