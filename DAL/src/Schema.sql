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

-- INV base settings

-- INV reports

-- PUR
