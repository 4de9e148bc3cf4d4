-- Personal settings, password reset and documents: the verification code of the
-- forgot-password dialog, the mail/SMS switches it checks, the document store (repositories and
-- folders, documents with their content, the columns of each user's document list) and its seed.

-- VerCode/VerCodeTime: the code sent to reset a password and when it expires.
ALTER TABLE ESApp.ES_User
    ADD COLUMN IF NOT EXISTS VerCode VARCHAR(20) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS VerCodeTime DATETIME NULL;
-- Whether the application sends mail and SMS (here through the stand-in stubs/ESMessenger).
ALTER TABLE ESApp.ES_Home
    ADD COLUMN IF NOT EXISTS UseSmtp TINYINT NOT NULL DEFAULT 1,
    ADD COLUMN IF NOT EXISTS UseSms TINYINT NOT NULL DEFAULT 1;

-- Folders; a repository is a folder without parent (ParentFolderId 0, RepositoryId its own id).
CREATE TABLE IF NOT EXISTS ESApp.ES_DmFolder (
    FolderId INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    FolderName VARCHAR(256) NOT NULL,
    PathName VARCHAR(1000) NOT NULL,
    PathId VARCHAR(500) NOT NULL DEFAULT '',
    RepositoryId INT NOT NULL DEFAULT 0,
    ParentFolderId INT NOT NULL DEFAULT 0,
    Description VARCHAR(256) NOT NULL DEFAULT ''
);

-- Documents: CaxDocType a CESEnum_CaxDocType, State a CESENUM_DmDocState.
CREATE TABLE IF NOT EXISTS ESApp.ES_DmDoc (
    DocId INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    FolderId INT NOT NULL,
    DocName VARCHAR(256) NOT NULL,
    FileNameUser VARCHAR(256) NOT NULL,
    Ext VARCHAR(50) NOT NULL DEFAULT '',
    CaxDocType INT NOT NULL DEFAULT 0,
    State INT NOT NULL DEFAULT 1,
    CheckOutById INT NOT NULL DEFAULT 0,
    CheckOut_kk VARCHAR(50) NOT NULL DEFAULT '',
    CheckOutComputerName VARCHAR(100) NOT NULL DEFAULT '',
    CheckOutComputerIp VARCHAR(100) NOT NULL DEFAULT '',
    FileSize INT NOT NULL DEFAULT 0,
    CreUid INT NOT NULL DEFAULT 0,
    UpdTime DATETIME NULL,
    Content LONGBLOB NULL
);

-- The columns of a user's document list; UserId 0 holds the defaults and the column names.
-- ColKey is a column of ES_DmDoc; Sorting 0 none, 1 ascending, 2 descending.
CREATE TABLE IF NOT EXISTS ESApp.ES_DmColSetting (
    UserId INT NOT NULL,
    ColKey VARCHAR(50) NOT NULL,
    ColName VARCHAR(100) NOT NULL DEFAULT '',
    OrdNum INT NOT NULL DEFAULT 0,
    ShowCol TINYINT NOT NULL DEFAULT 1,
    Sorting TINYINT NOT NULL DEFAULT 0,
    PRIMARY KEY (UserId, ColKey)
);

INSERT IGNORE INTO ESApp.ES_DmColSetting (UserId, ColKey, ColName, OrdNum, ShowCol, Sorting) VALUES
    (0, 'DocName', '文档名称', 0, 1, 1),
    (0, 'FileNameUser', '文件名', 1, 1, 0),
    (0, 'Ext', '扩展名', 2, 1, 0),
    (0, 'CaxDocType', '文档类型', 3, 1, 0),
    (0, 'FileSize', '大小', 4, 1, 0),
    (0, 'UpdTime', '修改时间', 5, 1, 0);

-- The document management tab (builtInId 6) and a repository with a folder and documents.
INSERT IGNORE INTO ESApp.ES_Banner (BannerId, BannerName, BuiltIn, BuiltInId, OrdNum) VALUES (6, '文档管理', 1, 6, 5);
INSERT IGNORE INTO ESApp.ES_DmFolder (FolderId, FolderName, PathName, PathId, RepositoryId, ParentFolderId, Description) VALUES
    (1, '技术文档库', '技术文档库', '1', 1, 0, '产品的技术文档'),
    (2, '图纸', '技术文档库\图纸', '1\2', 1, 1, '');
INSERT IGNORE INTO ESApp.ES_DmDoc (DocId, FolderId, DocName, FileNameUser, Ext, CaxDocType, FileSize, CreUid, UpdTime, Content) VALUES
    (1, 1, '产品说明', 'readme.txt', 'txt', 0, 22, 1, NOW(), 'Product description v1'),
    (2, 1, '安装手册', 'install.txt', 'txt', 0, 16, 1, NOW(), 'Install: run it.'),
    (3, 2, '底座图', 'base.dwg', 'dwg', 1, 8, 1, NOW(), 'DWG stub');

-- A user with an e-mail address and a mobile number for the forgot-password test (password ps123).
INSERT IGNORE INTO ESApp.ES_User (UserId, UserLogin, UserName, Email, MobilePhone, Pwd, PwdTime) VALUES
    (905, 'pstest', 'PS Test', 'pstest@example.com', '13800000005', SHA2('ps123', 256), NOW());

-- Additional properties: the users' (ES_UserAddPropSetting of 54-system-management.sql) get what the settings
-- dialogs read; a data table's are in ES_AddPropSetting by DtId.
ALTER TABLE ESApp.ES_UserAddPropSetting
    ADD COLUMN IF NOT EXISTS No INT NOT NULL DEFAULT 0,
    ADD COLUMN IF NOT EXISTS InnerType VARCHAR(50) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS PersonalCanUpd TINYINT NOT NULL DEFAULT 0,
    ADD COLUMN IF NOT EXISTS ShowInList TINYINT NOT NULL DEFAULT 0;
CREATE TABLE IF NOT EXISTS ESApp.ES_AddPropSetting (
    Id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    DtId INT NOT NULL,
    No INT NOT NULL DEFAULT 0,
    Name VARCHAR(100) NOT NULL,
    RealName VARCHAR(100) NOT NULL,
    DataType INT NOT NULL DEFAULT 0,
    InnerType VARCHAR(50) NOT NULL DEFAULT '',
    BaseType INT NOT NULL DEFAULT 2,
    L INT NOT NULL DEFAULT 50,
    DefaultVal VARCHAR(500) NOT NULL DEFAULT '',
    StdId INT NOT NULL DEFAULT 0,
    StdName VARCHAR(200) NOT NULL DEFAULT '',
    PersonalCanUpd TINYINT NOT NULL DEFAULT 0,
    ShowInList TINYINT NOT NULL DEFAULT 0
);
