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
