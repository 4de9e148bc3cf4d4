-- The add-in's (ESClient10's) model: the actions of a template (cTmpActionRepo, ESClient10's TmpAction.vb).
-- ObjType 1 a field's cells (ObjId the field id), 2 a shape (ObjId its id on SheetName), 3 a field's
-- link; Type 1 jump (JumpType 1 to Target's cell, 2 to field Target), 2 close, 3 new book, 4
-- operation group, 5 print, 6 rule, 7 save; Trigger 1 click, 2 right click.
CREATE TABLE IF NOT EXISTS ESApp.ES_TmpAction (
    RtId VARCHAR(50) NOT NULL,
    ObjType INT NOT NULL,
    ObjId INT NOT NULL,
    ObjName VARCHAR(200) NOT NULL DEFAULT '',
    SheetName VARCHAR(100) NOT NULL DEFAULT '',
    Type INT NOT NULL DEFAULT 1,
    `Trigger` INT NOT NULL DEFAULT 2,
    JumpType INT NOT NULL DEFAULT 1,
    Target VARCHAR(200) NOT NULL DEFAULT '',
    TriggerLink TINYINT NOT NULL DEFAULT 0,
    PRIMARY KEY (RtId, ObjType, ObjId)
);

-- Shared editing of forms (ESSysSettingRepo.GetShareDocSetting): off until set; ServerUrl the
-- WebSocket server as host:port (the client adds ws:// and /ws).
CREATE TABLE IF NOT EXISTS ESSystem.ES_ShareDocSetting (
    Id INT NOT NULL PRIMARY KEY,
    UseShareDoc TINYINT NOT NULL DEFAULT 0,
    ServerUrl VARCHAR(300) NOT NULL DEFAULT ''
);
INSERT IGNORE INTO ESSystem.ES_ShareDocSetting (Id) VALUES (1);

-- The templates a user used last (ESUser.RecentFillTmps/RecentDgnTmps; RecType: Enum_URecType).
CREATE TABLE IF NOT EXISTS ESApp.ES_URecent (
    UserId INT NOT NULL,
    RecType INT NOT NULL,
    ObjId VARCHAR(50) NOT NULL,
    ObjName VARCHAR(200) NOT NULL DEFAULT '',
    UseTime DATETIME NOT NULL,
    PRIMARY KEY (UserId, RecType, ObjId)
);

-- The print settings of a template's sheets (XlTmpBook.SavePrintProp, modPrint's XML).
CREATE TABLE IF NOT EXISTS ESApp.ES_TmpPrintProp (
    RtId VARCHAR(50) NOT NULL PRIMARY KEY,
    PropXml TEXT NOT NULL
);

-- The protection of forms' sheets (ESTmpSafeRepo): the password, and whether designers may unprotect.
CREATE TABLE IF NOT EXISTS ESApp.ES_TmpSafe (
    Id INT NOT NULL PRIMARY KEY,
    Pwd VARCHAR(100) NOT NULL DEFAULT '',
    AllowUnprotect TINYINT NOT NULL DEFAULT 0,
    PwdAll TINYINT NOT NULL DEFAULT 0
);
ALTER TABLE ESApp.ES_TmpSafe ADD COLUMN IF NOT EXISTS PwdAll TINYINT NOT NULL DEFAULT 0;
INSERT IGNORE INTO ESApp.ES_TmpSafe (Id, Pwd) VALUES (1, 'es');

-- The style sheet of a template's Web form (cTmpRepo.SaveCss).
CREATE TABLE IF NOT EXISTS ESApp.ES_TmpCss (
    RtId VARCHAR(50) NOT NULL PRIMARY KEY,
    Css TEXT NOT NULL
);

-- The changes saved to a shared form (ESBasic.Db.Impl.ESShareDocRepo), one row a save.
CREATE TABLE IF NOT EXISTS ESApp.ES_ShareDocUpd (
    RcId VARCHAR(50) NOT NULL,
    UpdId INT NOT NULL,
    Stack TEXT NOT NULL,
    PRIMARY KEY (RcId, UpdId)
);

-- Users' rights on the file store's folders (NFSFolderRepo.GetAcl/CheckAcl; UserId 0 everyone):
-- Rights 1 list, 2 make folders, 4 create files, 8 change files, 16 download. Seed: everyone may
-- do all in every folder.
CREATE TABLE IF NOT EXISTS ESApp.ES_NFSFolderAcl (
    FolderId INT NOT NULL,
    UserId INT NOT NULL,
    Rights INT NOT NULL DEFAULT 0,
    PRIMARY KEY (FolderId, UserId)
);
INSERT IGNORE INTO ESApp.ES_NFSFolderAcl (FolderId, UserId, Rights) SELECT FolderId, 0, 31 FROM ESApp.ES_NFSFolder;
