-- The tables the system itself keeps (ESDBTable.BuiltIn; the formulas' table picker lists them under 系统表).
ALTER TABLE ESApp.ES_Dt ADD COLUMN IF NOT EXISTS BuiltIn TINYINT NOT NULL DEFAULT 0;

-- A stored procedure for the stored-procedure formulas (cRuleProceduresRepo.GetSqlObjectInfo reads its parameters).
CREATE OR REPLACE PROCEDURE ESApp.p_StaffCount(IN minSalary DOUBLE, OUT cnt INT) SELECT count(*) INTO cnt FROM ESApp.Staff WHERE Salary >= minSalary;

-- The WebApis the formulas call (ESWebApiRepo): classes, the APIs, their request and response tables and fields.
CREATE TABLE IF NOT EXISTS ESApp.ES_WebApiClass (
    Id INT NOT NULL PRIMARY KEY,
    Name VARCHAR(100) NOT NULL,
    SuperId INT NOT NULL DEFAULT 0
);
CREATE TABLE IF NOT EXISTS ESApp.ES_WebApi (
    ApiId INT NOT NULL PRIMARY KEY,
    Name VARCHAR(100) NOT NULL UNIQUE,
    ClassId INT NOT NULL DEFAULT 0,
    ApiUrl VARCHAR(500) NOT NULL DEFAULT '',
    Method VARCHAR(10) NOT NULL DEFAULT 'GET',
    IsDataSource TINYINT NOT NULL DEFAULT 0,
    OtherCanDesign TINYINT NOT NULL DEFAULT 0,
    JsonValueTraverse TINYINT NOT NULL DEFAULT 0,
    RefreshJson TINYINT NOT NULL DEFAULT 0,
    RequestData TEXT,
    ResponseData TEXT
);
CREATE TABLE IF NOT EXISTS ESApp.ES_WebApiTab (
    ApiTId INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    ApiId INT NOT NULL,
    TabName VARCHAR(100) NOT NULL,
    TabPath VARCHAR(200) NOT NULL DEFAULT '',
    TabType INT NOT NULL DEFAULT 0,
    IsRequest TINYINT NOT NULL DEFAULT 0,
    DtId INT NOT NULL DEFAULT 0
);
CREATE TABLE IF NOT EXISTS ESApp.ES_WebApiFld (
    ApiFId INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    ApiTId INT NOT NULL,
    FldName VARCHAR(100) NOT NULL,
    FldPath VARCHAR(200) NOT NULL DEFAULT '',
    BaseType INT NOT NULL DEFAULT 2,
    DataType INT NOT NULL DEFAULT 1,
    InnerType VARCHAR(50) NOT NULL DEFAULT '',
    L INT NOT NULL DEFAULT 0,
    DefaultVal VARCHAR(200) NOT NULL DEFAULT '',
    ExpV VARCHAR(200) NOT NULL DEFAULT '',
    IgnoreQuotation TINYINT NOT NULL DEFAULT 0,
    IsShow TINYINT NOT NULL DEFAULT 1,
    SuccCode VARCHAR(50) NOT NULL DEFAULT ''
);
-- Seed: the class 人事接口 and the WebApi 员工信息 on this machine (a staff number in, name and salary out).
INSERT IGNORE INTO ESApp.ES_WebApiClass (Id, Name, SuperId) VALUES (1, '人事接口', 0);
INSERT IGNORE INTO ESApp.ES_WebApi (ApiId, Name, ClassId, ApiUrl, Method, IsDataSource) VALUES (1, '员工信息', 1, 'http://127.0.0.1:8091/staff', 'GET', 1);
INSERT IGNORE INTO ESApp.ES_WebApiTab (ApiTId, ApiId, TabName, TabType, IsRequest) VALUES (1, 1, 'urlParam', 0, 1), (2, 1, 'data', 1, 0);
INSERT IGNORE INTO ESApp.ES_WebApiFld (ApiFId, ApiTId, FldName, FldPath, BaseType) VALUES (1, 1, 'staffNo', 'staffNo', 2), (2, 2, 'name', 'data.name', 2), (3, 2, 'salary', 'data.salary', 1);
-- The keys outside programs call this application's WebApi with (ESWebApiSettingRepo); Id 0 on insert takes the next number.
CREATE TABLE IF NOT EXISTS ESApp.ES_WebApiSetting (
    Id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    KeyName VARCHAR(100) NOT NULL UNIQUE,
    Enable TINYINT NOT NULL DEFAULT 1,
    AppKey VARCHAR(64) NOT NULL UNIQUE,
    AppSecret VARCHAR(64) NOT NULL,
    AllowObjIds TEXT,
    Names TEXT
);
