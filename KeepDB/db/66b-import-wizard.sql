-- The import wizard (frmAdm_InitData): the local database it stages the imported files in
-- (the application's name + Init), the row number an imported row keeps in its table, and the key
-- of Staff (51-model-tables.sql: rows whose StaffNo stands already are not imported again).
CREATE DATABASE IF NOT EXISTS ESAppInit CHARACTER SET utf8mb4;
ALTER TABLE ESApp.Staff ADD COLUMN IF NOT EXISTS ExcelServerRn INT NULL;
-- Record ids handed out from now on stay clear of the seeded records'.
INSERT INTO ESSystem.ES_SysId (IdName, CurVal) SELECT 'SysIdRcId', 100 FROM DUAL
    WHERE NOT EXISTS (SELECT 1 FROM ESSystem.ES_SysId WHERE IdName = 'SysIdRcId');
UPDATE ESSystem.ES_SysId SET CurVal = 100 WHERE IdName = 'SysIdRcId' AND CurVal < 100;
-- A template's own auto-fill plan (frmRun_AutoFillTmp): whom it fills for, and reminders (1) or filling (2).
ALTER TABLE ESSystem.ES_AFPlan ADD COLUMN IF NOT EXISTS UserIds VARCHAR(4000) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS FillType INT NOT NULL DEFAULT 2;
-- Imports run on a schedule (frmAdm_InitDataTask): the import wizard's settings for a template.
CREATE TABLE IF NOT EXISTS ESSystem.ES_InitDataTask (
    TaskId INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    AppId INT NOT NULL DEFAULT 0,
    TaskName VARCHAR(100) NOT NULL,
    RtId VARCHAR(50) NOT NULL DEFAULT '',
    XmlData LONGTEXT NULL,
    Schedule TEXT NULL
);
