-- The designer's model: the CAD writers' classes (cBOClass, ES_CaxWriterClass), the rights on
-- design objects (cBOAci, ES_BOAci) and their designers (ES_BODesigner), the views and their classes
-- (ESDBViewRepo, ES_View, ES_ViewClass), the navigation maps' drawings (ES_Map), the templates' design
-- password (ES_TmpSafe of 56-addin.sql). Seed: a second template class 财务 with the subclass 报销, the rights of
-- the seeded templates (everyone may fill), a view class and a view over Staff.
CREATE TABLE IF NOT EXISTS ESApp.ES_CaxWriterClass (
    ClassId INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    ClassName VARCHAR(100) NOT NULL,
    SuperId INT NOT NULL DEFAULT 0,
    ClassType INT NOT NULL DEFAULT 1,
    OrdNum INT NOT NULL DEFAULT 0
);
-- RoleId and UserId 0: everyone; DeptScope 1: only the departments DeptIds.
CREATE TABLE IF NOT EXISTS ESApp.ES_BOAci (
    Id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    ObjId INT NOT NULL,
    RoleId INT NOT NULL DEFAULT 0,
    UserId INT NOT NULL DEFAULT 0,
    DeptScope INT NOT NULL DEFAULT 0,
    DeptIds VARCHAR(500) NOT NULL DEFAULT '',
    DeptNames VARCHAR(1000) NOT NULL DEFAULT '',
    C TINYINT NOT NULL DEFAULT 0, U TINYINT NOT NULL DEFAULT 0, D TINYINT NOT NULL DEFAULT 0, R TINYINT NOT NULL DEFAULT 0,
    Prt TINYINT NOT NULL DEFAULT 0, CanLock TINYINT NOT NULL DEFAULT 0, CanUnlock TINYINT NOT NULL DEFAULT 0,
    SaveLocal TINYINT NOT NULL DEFAULT 0, Export TINYINT NOT NULL DEFAULT 0, InitData TINYINT NOT NULL DEFAULT 0,
    DeleteDetails TINYINT NOT NULL DEFAULT 0, CanWatchWfProc TINYINT NOT NULL DEFAULT 1
);
CREATE TABLE IF NOT EXISTS ESApp.ES_BODesigner (
    ObjId INT NOT NULL,
    UserId INT NOT NULL,
    PRIMARY KEY (ObjId, UserId)
);
CREATE TABLE IF NOT EXISTS ESApp.ES_ViewClass (
    Id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    Name VARCHAR(100) NOT NULL,
    SuperId INT NOT NULL DEFAULT 0,
    OrdNum INT NOT NULL DEFAULT 0
);
CREATE TABLE IF NOT EXISTS ESApp.ES_View (
    Id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    Name VARCHAR(100) NOT NULL UNIQUE,
    BaseTables VARCHAR(500) NOT NULL DEFAULT '',
    ClassId INT NOT NULL DEFAULT 0,
    CreUid INT NOT NULL DEFAULT 0,
    CreTime DATETIME NULL,
    UpdUName VARCHAR(50) NOT NULL DEFAULT '',
    UpdTime DATETIME NULL,
    Remark VARCHAR(500) NOT NULL DEFAULT ''
);
CREATE TABLE IF NOT EXISTS ESApp.ES_Map (
    ObjId INT NOT NULL PRIMARY KEY,
    MapXml LONGTEXT NULL
);

INSERT IGNORE INTO ESApp.ES_TmpClass (ClassId, ClassName, SuperId, OrdNum) VALUES (2, '财务', 0, 2), (3, '报销', 2, 1);
-- The seeded templates' right for everyone, beside the ES_TmpAcl row 52-templates-workflows-queries.sql gives them as it makes them (so rights saved since stay).
INSERT INTO ESApp.ES_BOAci (ObjId, C, U, D, R) SELECT o.ObjId, 1, 1, 1, 1 FROM ESApp.ES_Obj o
    WHERE o.ObjId IN (1, 2) AND NOT EXISTS (SELECT 1 FROM ESApp.ES_BOAci a WHERE a.ObjId = o.ObjId) AND EXISTS (SELECT 1 FROM ESApp.ES_TmpAcl t WHERE t.RtId = o.RtId);
INSERT IGNORE INTO ESApp.ES_ViewClass (Id, Name, SuperId, OrdNum) VALUES (1, '人事视图', 0, 1);
INSERT IGNORE INTO ESApp.ES_View (Id, Name, BaseTables, ClassId, CreUid, CreTime, UpdUName, UpdTime) VALUES (1, 'v_Staff', 'Staff', 1, 1, NOW(), 'admin', NOW());
INSERT IGNORE INTO ESApp.ES_CaxWriterClass (ClassId, ClassName, SuperId, ClassType, OrdNum) VALUES (1, '图框', 0, 1, 1);
-- The database FenvaVex.Tests restores an application backup into, beside the application's own.
CREATE DATABASE IF NOT EXISTS ESAppDgRestore CHARACTER SET utf8mb4;
-- A template's notice (frmDgn_TmpNotice): the condition on its records and how many days they show.
ALTER TABLE ESApp.ES_TmpNotice ADD COLUMN IF NOT EXISTS AppId INT NOT NULL DEFAULT 0,
    ADD COLUMN IF NOT EXISTS Expr VARCHAR(2000) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS HasEndTime TINYINT NOT NULL DEFAULT 0,
    ADD COLUMN IF NOT EXISTS ValidDays INT NOT NULL DEFAULT 0;
