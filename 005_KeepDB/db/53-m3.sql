-- The data standards (ESStdClassRepo, ESFillStdRepo, ESStd*Repo): their classes and the standards,
-- with a standard class and one standard of each kind the designer lists.
-- StdType (CESEnum_StdType): 2 auto-id, 3 drop-down, 4 tree, 5 list, 9 2-D bar code; 21 the class
-- kind of data standards. Def holds a kind's definition (drop-down/tree items one a line, a tree's
-- levels indented by a tab; a bar code's content); Ds a list's data source; Pattern an auto-id's format.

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
    Ds VARCHAR(200) NOT NULL DEFAULT '',
    Style INT NOT NULL DEFAULT 0,
    Pattern VARCHAR(200) NOT NULL DEFAULT '',
    Reuse INT NOT NULL DEFAULT 0
);

INSERT IGNORE INTO ES_StdClass (ClassId, Name, SuperId, StdType, SubOrder) VALUES
    (1, '通用规范', 0, 21, 1),
    (2, '二维码模型', 0, 9, 1);

INSERT IGNORE INTO ES_Std (StdId, Name, StdType, ClassId, CreUid, CreUName, UpdUName, Def, Ds, Style, Pattern) VALUES
    (1, '合同编号', 2, 1, 1, 'Administrator', 'Administrator', '', '', 0, 'HT{yyyy}-####'),
    (2, '性别', 3, 1, 1, 'Administrator', 'Administrator', CONCAT('男', CHAR(10), '女'), '', 0, ''),
    (3, '部门列表', 5, 1, 1, 'Administrator', 'Administrator', 'DeptId,DeptName', 'ES_Dept', 0, ''),
    (4, '地区', 4, 1, 1, 'Administrator', 'Administrator', CONCAT('华东', CHAR(10), CHAR(9), '上海', CHAR(10), CHAR(9), '杭州', CHAR(10), '华北', CHAR(10), CHAR(9), '北京'), '', 0, ''),
    (5, '合同二维码', 9, 2, 1, 'Administrator', 'Administrator', '{合同编号}', '', 0, '');
