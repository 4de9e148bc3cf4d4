-- The workbench's model (cWorkItemRepo, cMenuRepo.GetWiTree, cGetData, ESTmpNoticeRepo,
-- cDataFilterRepo) and its seed: three records of the template 员工登记 (table Staff) with their
-- work items in its workflow (填写 → 审批): two waiting at 审批 for everyone, one done by admin.

use ESApp;

-- Work items: a record (RcId of template RtId) at a task (TId); UserId whom it waits for (0 anyone
-- of the task), Sender who sent it, State1 0 waiting, 1 taken, 2 done (by DoneBy at DoneTime),
-- IsFirst 2 for the item that started the flow.
CREATE TABLE IF NOT EXISTS ES_WorkItem (
    WiId VARCHAR(50) NOT NULL PRIMARY KEY,
    RtId VARCHAR(50) NOT NULL,
    PId INT NOT NULL,
    TId INT NOT NULL,
    RcId VARCHAR(50) NOT NULL,
    UserId INT NOT NULL DEFAULT 0,
    Sender INT NOT NULL DEFAULT 0,
    State1 INT NOT NULL DEFAULT 0,
    IsFirst INT NOT NULL DEFAULT 0,
    CreTime DATETIME NULL,
    DoneBy INT NOT NULL DEFAULT 0,
    DoneTime DATETIME NULL,
    KEY (RtId, RcId)
);

-- The templates whose records are announced as notices.
CREATE TABLE IF NOT EXISTS ES_TmpNotice (
    RtId VARCHAR(50) NOT NULL PRIMARY KEY
);

-- The data filters users keep for a template node (Filter: a condition on its table's fields).
CREATE TABLE IF NOT EXISTS ES_DataFilter (
    Id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    UserId INT NOT NULL DEFAULT 0,
    RtId VARCHAR(50) NOT NULL DEFAULT '',
    Name VARCHAR(100) NOT NULL DEFAULT '',
    Filter TEXT NULL
);

INSERT IGNORE INTO Staff (RcId, StaffNo, StaffName, BirthDate, Salary) VALUES
    (1, 'S001', '张三', '1990-03-01', 8000),
    (2, 'S002', '李四', '1988-07-15', 9500),
    (3, 'S003', '王五', '1995-11-20', 7200);
INSERT IGNORE INTO ES_RepCase (RcId, RtId, CreUid, CreTime) VALUES
    ('1', '1', 1, NOW()), ('2', '1', 1, NOW()), ('3', '1', 1, NOW());
INSERT IGNORE INTO ES_WorkItem (WiId, RtId, PId, TId, RcId, UserId, Sender, State1, IsFirst, CreTime, DoneBy, DoneTime) VALUES
    ('W1', '1', 1, 2, '1', 0, 1, 0, 0, NOW(), 0, NULL),
    ('W2', '1', 1, 2, '2', 0, 1, 0, 0, NOW(), 0, NULL),
    ('W3', '1', 1, 1, '3', 1, 1, 2, 2, NOW(), 1, NOW());

-- Notices: a record announced with a title for ValidDates days (0: no end); IsTmp a draft.
CREATE TABLE IF NOT EXISTS ES_Notice (
    Id INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    RtId VARCHAR(50) NOT NULL DEFAULT '',
    RcId VARCHAR(50) NOT NULL DEFAULT '',
    Title VARCHAR(200) NOT NULL DEFAULT '',
    CreTime DATETIME NULL,
    ValidDates INT NOT NULL DEFAULT 0,
    IsTmp TINYINT NOT NULL DEFAULT 0
);
