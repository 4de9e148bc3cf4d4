-- The SMS commands (ESSmCmdQryRepo, ESSmCmdFillRepo): CmdType 0 a query (its design object is the
-- ES_Obj row of type 3 whose RtId is CmdId), 1 a template's fill command (RtId the template).
CREATE TABLE IF NOT EXISTS ESApp.ES_SmCmd (
    CmdId INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    AppId VARCHAR(50) NOT NULL DEFAULT '',
    CmdType INT NOT NULL DEFAULT 0,
    Name VARCHAR(50) NOT NULL UNIQUE,
    CmdDesc VARCHAR(200) NOT NULL DEFAULT '',
    QryParams TEXT NULL,
    RtnSyntax VARCHAR(500) NOT NULL DEFAULT '',
    DataSrc VARCHAR(1000) NOT NULL DEFAULT '',
    JoinCond TEXT NULL,
    Filter TEXT NULL,
    FillManner TEXT NULL,
    QryDesc TEXT NULL,
    QrySpec TEXT NULL,
    RtId VARCHAR(50) NOT NULL DEFAULT '',
    Spec VARCHAR(2000) NOT NULL DEFAULT '',
    SepaSigT VARCHAR(10) NOT NULL DEFAULT '/',
    SepaSigR VARCHAR(10) NOT NULL DEFAULT ':',
    SepaSigF VARCHAR(10) NOT NULL DEFAULT ','
);

-- a Word table's grouping and default order on its Word template ("field:ordType,...")
ALTER TABLE ESApp.ES_RttWord ADD COLUMN IF NOT EXISTS GrpSpec VARCHAR(1000) NOT NULL DEFAULT '';
ALTER TABLE ESApp.ES_RttWord ADD COLUMN IF NOT EXISTS OrdSpec VARCHAR(1000) NOT NULL DEFAULT '';
ALTER TABLE ESApp.ES_DtWordFld ADD COLUMN IF NOT EXISTS Hidden TINYINT NOT NULL DEFAULT 0;

-- the parameters a Word template asks for when a document is made (ParamType: 1 text, 2 number, 3 date)
CREATE TABLE IF NOT EXISTS ESApp.ES_TmpWordParam (
    ParamId INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    RtId VARCHAR(50) NOT NULL,
    ParamNo INT NOT NULL DEFAULT 0,
    ParamName VARCHAR(100) NOT NULL,
    ParamType INT NOT NULL DEFAULT 1,
    ParamDesc VARCHAR(500) NOT NULL DEFAULT '',
    StdId INT NOT NULL DEFAULT 0,
    StdName VARCHAR(100) NOT NULL DEFAULT '',
    StdType INT NOT NULL DEFAULT 0,
    MultiLine TINYINT NOT NULL DEFAULT 0
);

-- A Word template is the design object of type 6 (CESEnum_objType.TmpWord); rows saved earlier as 4 take it.
UPDATE ESApp.ES_Obj SET ObjType = 6 WHERE ObjType = 4;
