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
CREATE TABLE CDM_WHBuyer (BuyerCode varchar(20) PRIMARY KEY, BuyerName varchar(100));

-- INV stock on hand, shared by the INV documents (which post to it), base settings and reports.
-- Other parts add the columns they need with ALTER TABLE in their own section.
CREATE TABLE INV_Stock (cGoodsCode varchar(30), cStockCode varchar(20), iNum numeric(18,4) NOT NULL DEFAULT 0,
    PRIMARY KEY (cGoodsCode, cStockCode));

-- INV documents

-- INV base settings

-- INV reports

-- PUR
