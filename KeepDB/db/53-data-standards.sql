-- The data standards (ESStdClassRepo, ESFillStdRepo, ESStd*Repo): their classes and the standards,
-- with a standard class and one standard of each kind the designer lists.
-- StdType (CESEnum_StdType): 2 auto-id, 3 drop-down, 4 tree, 5 list, 9 2-D bar code; a class (ES_StdClass) groups the standards of one kind
-- kind of data standards. Def holds a kind's definition (drop-down/tree items one a line, a tree's
-- levels indented by a tab; a list's fields "FldId,DispName,BaseType,IsReturnText" one a line; a bar
-- code's content); DtName/DsId a list's data table; Pattern an auto-id's format.

USE ESApp;

CREATE TABLE IF NOT EXISTS ES_StdClass (
    ClassId INT NOT NULL PRIMARY KEY,
    Name VARCHAR(100) NOT NULL,
    SuperId INT NOT NULL DEFAULT 0,
    StdType INT NOT NULL DEFAULT 21,
    SubOrder INT NOT NULL DEFAULT 0
);

CREATE TABLE IF NOT EXISTS ES_Std (
    StdId INT NOT NULL PRIMARY KEY,
    Name VARCHAR(100) NOT NULL UNIQUE,
    StdType INT NOT NULL,
    ClassId INT NOT NULL DEFAULT 0,
    DtName VARCHAR(100) NOT NULL DEFAULT '',
    BuiltIn TINYINT NOT NULL DEFAULT 0,
    BuiltInId INT NOT NULL DEFAULT 0,
    OtherCanDesign TINYINT NOT NULL DEFAULT 1,
    CreUid INT NOT NULL DEFAULT 0,
    CreUName VARCHAR(100) NOT NULL DEFAULT '',
    UpdUName VARCHAR(100) NOT NULL DEFAULT '',
    UpdTime DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP,
    Def LONGTEXT NULL,
    DsId INT NOT NULL DEFAULT 0,
    Style INT NOT NULL DEFAULT 0,
    Pattern VARCHAR(200) NOT NULL DEFAULT '',
    Reuse INT NOT NULL DEFAULT 0
);

INSERT IGNORE INTO ES_StdClass (ClassId, Name, SuperId, StdType, SubOrder) VALUES
    (1, '通用规范', 0, 3, 1),
    (2, '二维码模型', 0, 9, 1);

INSERT IGNORE INTO ES_Std (StdId, Name, StdType, ClassId, CreUid, CreUName, UpdUName, Def, DtName, DsId, Style, Pattern) VALUES
    (1, '合同编号', 2, 1, 1, 'Administrator', 'Administrator', '', '', 0, 0, 'HT{yyyy}-####'),
    (2, '性别', 3, 1, 1, 'Administrator', 'Administrator', CONCAT('男', CHAR(10), '女'), '', 0, 0, ''),
    (3, '部门列表', 5, 1, 1, 'Administrator', 'Administrator', CONCAT('1,部门编号,2,0', CHAR(10), '2,部门名称,2,1'), 'ES_Dept', 0, 0, ''),
    (4, '地区', 4, 1, 1, 'Administrator', 'Administrator', CONCAT('华东', CHAR(10), CHAR(9), '上海', CHAR(10), CHAR(9), '杭州', CHAR(10), '华北', CHAR(10), CHAR(9), '北京'), '', 0, 0, ''),
    (5, '合同二维码', 9, 2, 1, 'Administrator', 'Administrator', '{合同编号}', '', 0, 0, '');

-- The folders of network file servers the application stores files in (NFSFolderRepo), each with
-- the server's address and account. UseFor: what it stores; DftAttSpace: the default attachment space.
CREATE TABLE IF NOT EXISTS ES_NFSFolder (
    FolderId INT NOT NULL PRIMARY KEY,
    FolderName VARCHAR(100) NOT NULL,
    Path VARCHAR(500) NOT NULL DEFAULT '',
    UseFor INT NOT NULL DEFAULT 0,
    AppID INT NOT NULL DEFAULT 0,
    DftAttSpace TINYINT NOT NULL DEFAULT 0,
    isHostDir TINYINT NOT NULL DEFAULT 1,
    ServerID INT NOT NULL DEFAULT 0,
    ServerName VARCHAR(100) NOT NULL DEFAULT '',
    IP VARCHAR(100) NOT NULL DEFAULT '',
    Port INT NOT NULL DEFAULT 0,
    WinUser VARCHAR(100) NOT NULL DEFAULT '',
    WinUserPwd VARCHAR(200) NOT NULL DEFAULT ''
);

-- The numbers an auto-id standard has taken per prefix (ESStdAutoIdRepo.InitMax).
CREATE TABLE IF NOT EXISTS ES_StdAutoIdMax (
    StdId INT NOT NULL,
    Prefix VARCHAR(100) NOT NULL,
    MaxNum INT NOT NULL DEFAULT 0,
    PRIMARY KEY (StdId, Prefix)
);
