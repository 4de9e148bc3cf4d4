-- The application's scheduled tasks (ESAutoTaskRepo; TaskType CESEnum_AutoTaskType, 3 a template's
-- reminder; Schedule an ESSchedule as JSON).
CREATE TABLE IF NOT EXISTS ESSystem.ES_AutoTask (
    TaskId INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    AppId INT NOT NULL DEFAULT 0,
    TaskName VARCHAR(100) NOT NULL,
    TaskType INT NOT NULL DEFAULT 0,
    Schedule TEXT NULL,
    CreTime DATETIME NULL
);
-- A template's reminders (frmRun_TmpRmd, cTmpRmdRepo): by a date field (TriggerType 0: RtfId, on the day
-- or RmdTimeNum units (RmdTimeUnit 4 days, 3 hours, 2 minutes) before (RmdTimeType 1) or after (2) it)
-- or by an expression checked on its task's schedule (TriggerType 1); Title and Body the message.
CREATE TABLE IF NOT EXISTS ESApp.ES_TmpRmd (
    RmdId INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    RmdName VARCHAR(50) NOT NULL UNIQUE,
    RtId VARCHAR(50) NOT NULL DEFAULT '',
    TriggerType INT NOT NULL DEFAULT 0,
    RtfId INT NOT NULL DEFAULT 0,
    RmdTimeType INT NOT NULL DEFAULT 0,
    RmdTimeNum INT NOT NULL DEFAULT 0,
    RmdTimeUnit INT NOT NULL DEFAULT 4,
    RmdTimeVal DATETIME NULL,
    Cond TEXT NULL,
    Expr TEXT NULL,
    TriggerCond TEXT NULL,
    TriggerExpr TEXT NULL,
    Title VARCHAR(1000) NOT NULL DEFAULT '',
    Body TEXT NULL,
    TaskId INT NOT NULL DEFAULT 0,
    CreUid INT NOT NULL DEFAULT 0,
    CreUName VARCHAR(300) NOT NULL DEFAULT '',
    CreTime DATETIME NULL,
    UpdUid INT NOT NULL DEFAULT 0,
    UpdUName VARCHAR(300) NOT NULL DEFAULT '',
    UpdTime DATETIME NULL
);
