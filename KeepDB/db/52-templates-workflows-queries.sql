-- The ES model of templates, template classes, Word templates, workflow tasks and custom queries
-- (cTmpRepo, ESTmpClassRepo, ESTmpWordRepo, cWorkflowRepo, ESQryRepo, cBORepo, cRepCaseRepo,
-- ESGlobalSafeRepo), with its seed: the template class 人事, the templates 员工登记 (RtId 1, the template
-- 51-model-tables.sql places the table Staff on) and 供应商登记 (RtId 2), the workflow of 员工登记 with the tasks
-- 填写 and 审批, and the custom query 员工查询 over Staff.

-- Template classes; SuperId 0 for a top class.
CREATE TABLE IF NOT EXISTS ESApp.ES_TmpClass (
    ClassId INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    ClassName VARCHAR(100) NOT NULL,
    SuperId INT NOT NULL DEFAULT 0,
    OrdNum INT NOT NULL DEFAULT 0
);

-- The design objects (cBO): ObjType is CESEnum_objType (1 template, 2 query, 3 SMS query, 6 Word template ...).
CREATE TABLE IF NOT EXISTS ESApp.ES_Obj (
    ObjId INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    ObjType INT NOT NULL,
    Name VARCHAR(200) NOT NULL,
    RtId VARCHAR(50) NOT NULL DEFAULT '',
    ClassId INT NOT NULL DEFAULT 0,
    CreUid INT NOT NULL DEFAULT 0,
    CreTime DATETIME NULL,
    UpdUid INT NOT NULL DEFAULT 0,
    UpdTime DATETIME NULL,
    OrdNum INT NOT NULL DEFAULT 0,
    UNIQUE KEY (ObjType, Name)
);

-- Templates (the workbook of a form). RtId: the template's main table. CheckOutBy: the designer who has it open.
CREATE TABLE IF NOT EXISTS ESApp.ES_Tmp (
    RtId VARCHAR(50) NOT NULL PRIMARY KEY,
    ObjId INT NOT NULL UNIQUE,
    TmpNo VARCHAR(50) NOT NULL DEFAULT '',
    FileFormat INT NOT NULL DEFAULT 0,
    Ver INT NOT NULL DEFAULT 1,
    CheckOutBy VARCHAR(50) NOT NULL DEFAULT '',
    MbEnable TINYINT NOT NULL DEFAULT 0,
    TmpFile LONGBLOB NULL
);
CREATE TABLE IF NOT EXISTS ESApp.ES_TmpProp (
    RtId VARCHAR(50) NOT NULL,
    PropName VARCHAR(50) NOT NULL,
    PropValue VARCHAR(500) NOT NULL DEFAULT '',
    PRIMARY KEY (RtId, PropName)
);
CREATE TABLE IF NOT EXISTS ESApp.ES_TmpSheet (
    RtId VARCHAR(50) NOT NULL,
    SheetId INT NOT NULL,
    SheetName VARCHAR(100) NOT NULL,
    PRIMARY KEY (RtId, SheetId)
);
-- Who may fill (RW) a template: a user (UserId) or everyone (0).
CREATE TABLE IF NOT EXISTS ESApp.ES_TmpAcl (
    RtId VARCHAR(50) NOT NULL,
    UserId INT NOT NULL,
    CanFill TINYINT NOT NULL DEFAULT 1,
    PRIMARY KEY (RtId, UserId)
);

-- Word templates (ObjId of ES_Obj, type 6): RtId their own id, MainRtId the template whose data
-- they print; the Word file and its sub-template.
CREATE TABLE IF NOT EXISTS ESApp.ES_TmpWord (
    RtId VARCHAR(50) NOT NULL PRIMARY KEY,
    ObjId INT NOT NULL UNIQUE,
    WordNo VARCHAR(50) NOT NULL DEFAULT '',
    MainRtId VARCHAR(50) NOT NULL DEFAULT '',
    Ext VARCHAR(10) NOT NULL DEFAULT 'docx',
    FileFormat INT NOT NULL DEFAULT 0,
    ExportFileType INT NOT NULL DEFAULT 0,
    Ver INT NOT NULL DEFAULT 1,
    TmpFile LONGBLOB NULL,
    SubTmpFile LONGBLOB NULL
);

-- Workflows (one a template), their tasks (TId unique over all workflows; TType CESEnum_wfTaskType, 1 a normal task;
-- UserIds ",id,id," who may do it, empty: everyone) and the fields a task may fill.
CREATE TABLE IF NOT EXISTS ESApp.ES_Workflow (
    PId INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    RtId VARCHAR(50) NOT NULL UNIQUE,
    Name VARCHAR(100) NOT NULL DEFAULT ''
);
CREATE TABLE IF NOT EXISTS ESApp.ES_wfTask (
    TId INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    PId INT NOT NULL,
    RtId VARCHAR(50) NOT NULL,
    TName VARCHAR(100) NOT NULL,
    TType INT NOT NULL DEFAULT 1,
    TDesc VARCHAR(500) NOT NULL DEFAULT '',
    Flag INT NOT NULL DEFAULT 0,
    IfReadOnly TINYINT NOT NULL DEFAULT 0,
    IfJointData TINYINT NOT NULL DEFAULT 0,
    CanReturn TINYINT NOT NULL DEFAULT 0,
    NoTempSave TINYINT NOT NULL DEFAULT 0,
    PrtEnabled TINYINT NOT NULL DEFAULT 1,
    PrtReadEnabled TINYINT NOT NULL DEFAULT 1,
    SaveCaption VARCHAR(50) NOT NULL DEFAULT '',
    UserIds VARCHAR(500) NOT NULL DEFAULT '',
    CanBatchDealWi TINYINT NOT NULL DEFAULT 0
);
CREATE TABLE IF NOT EXISTS ESApp.ES_wfTaskFld (
    TId INT NOT NULL,
    RtId VARCHAR(50) NOT NULL,
    RtfId INT NOT NULL,
    RtfName VARCHAR(100) NOT NULL DEFAULT '',
    DtName VARCHAR(100) NOT NULL DEFAULT '',
    Editable TINYINT NOT NULL DEFAULT 0,
    Hidden TINYINT NOT NULL DEFAULT 0,
    DelData TINYINT NOT NULL DEFAULT 0,
    ClearAtBack TINYINT NOT NULL DEFAULT 0,
    AutoCommitData VARCHAR(200) NOT NULL DEFAULT '',
    PRIMARY KEY (TId, RtfId)
);

-- Custom queries (ObjId of ES_Obj, type 2), their fields and sub-tables.
CREATE TABLE IF NOT EXISTS ESApp.ES_Qry (
    ObjId INT NOT NULL PRIMARY KEY,
    QryNo VARCHAR(50) NOT NULL DEFAULT '',
    DtId VARCHAR(50) NOT NULL DEFAULT '',
    DtName VARCHAR(100) NOT NULL DEFAULT ''
);
CREATE TABLE IF NOT EXISTS ESApp.ES_QryFld (
    ObjId INT NOT NULL,
    FldNo INT NOT NULL,
    DtId VARCHAR(50) NOT NULL,
    FldId VARCHAR(50) NOT NULL,
    FldName VARCHAR(100) NOT NULL DEFAULT '',
    Alias VARCHAR(100) NOT NULL DEFAULT '',
    Hidden TINYINT NOT NULL DEFAULT 0,
    IsFilter TINYINT NOT NULL DEFAULT 0,
    IsGrp TINYINT NOT NULL DEFAULT 0,
    OrdType INT NOT NULL DEFAULT 0,
    BaseType INT NOT NULL DEFAULT 2,
    PRIMARY KEY (ObjId, FldNo)
);
CREATE TABLE IF NOT EXISTS ESApp.ES_QrySubTab (
    ObjId INT NOT NULL,
    DtId VARCHAR(50) NOT NULL,
    DtName VARCHAR(100) NOT NULL DEFAULT '',
    JoinCond VARCHAR(500) NOT NULL DEFAULT '',
    IsDistinct TINYINT NOT NULL DEFAULT 0,
    PRIMARY KEY (ObjId, DtId)
);

-- Records (cases) of templates: who has one checked out, its lock states.
CREATE TABLE IF NOT EXISTS ESApp.ES_RepCase (
    RcId VARCHAR(50) NOT NULL PRIMARY KEY,
    RtId VARCHAR(50) NOT NULL,
    CheckOutBy VARCHAR(50) NOT NULL DEFAULT '',
    LockState INT NOT NULL DEFAULT 0,
    LockDeleteState INT NOT NULL DEFAULT 0,
    CreUid INT NOT NULL DEFAULT 0,
    CreTime DATETIME NULL
);

-- The application's access rules (CESType_AclRule), one row.
CREATE TABLE IF NOT EXISTS ESApp.ES_GlobalSafe (
    Id INT NOT NULL PRIMARY KEY,
    AdminDesignAll TINYINT NOT NULL DEFAULT 0,
    AdminDesignAllView TINYINT NOT NULL DEFAULT 0,
    ExcludeAdmin TINYINT NOT NULL DEFAULT 0,
    RWHasDesignAuth TINYINT NOT NULL DEFAULT 0,
    RWScope INT NOT NULL DEFAULT 0,
    RWDeptSet INT NOT NULL DEFAULT 0,
    RWRoleSet INT NOT NULL DEFAULT 0,
    DgnScope INT NOT NULL DEFAULT 0,
    DgnDeptSet INT NOT NULL DEFAULT 0
);
INSERT IGNORE INTO ESApp.ES_GlobalSafe (Id) VALUES (1);

INSERT IGNORE INTO ESApp.ES_TmpClass (ClassId, ClassName, SuperId, OrdNum) VALUES (1, '人事', 0, 1);
-- The seeded templates are fillable by everyone as they are made (their right in 58-designer.sql), not at a later start: rights saved since stay.
INSERT IGNORE INTO ESApp.ES_TmpAcl (RtId, UserId, CanFill) SELECT t.RtId, 0, 1 FROM (SELECT '1' AS RtId UNION ALL SELECT '2') t
    WHERE NOT EXISTS (SELECT 1 FROM ESApp.ES_Tmp m WHERE m.RtId = t.RtId);
INSERT IGNORE INTO ESApp.ES_Obj (ObjId, ObjType, Name, RtId, ClassId, CreUid, CreTime, OrdNum) VALUES
    (1, 1, '员工登记', '1', 1, 1, NOW(), 1),
    (2, 1, '供应商登记', '2', 1, 1, NOW(), 2),
    (3, 2, '员工查询', '1', 1, 1, NOW(), 3);
INSERT IGNORE INTO ESApp.ES_Tmp (RtId, ObjId, TmpNo) VALUES ('1', 1, 'T01'), ('2', 2, 'T02');
INSERT IGNORE INTO ESApp.ES_TmpSheet (RtId, SheetId, SheetName) VALUES ('1', 1, 'Sheet1'), ('2', 1, 'Sheet1');
INSERT IGNORE INTO ESApp.ES_Workflow (PId, RtId, Name) VALUES (1, '1', '员工登记审批');
-- The task 审批 may send its items back (退回) to 填写 (CanReturn) and do them together (批量办理, CanBatchDealWi),
-- set as the row is made.
INSERT IGNORE INTO ESApp.ES_wfTask (TId, PId, RtId, TName, TType, TDesc, CanReturn, CanBatchDealWi) VALUES
    (1, 1, '1', '填写', 1, '填写员工信息', 0, 0),
    (2, 1, '1', '审批', 1, '审批员工信息', 1, 1);
INSERT IGNORE INTO ESApp.ES_Qry (ObjId, QryNo, DtId, DtName) VALUES (3, 'Q01', '1', 'Staff');
INSERT IGNORE INTO ESApp.ES_QryFld (ObjId, FldNo, DtId, FldId, FldName, Alias) VALUES
    (3, 1, '1', '1', 'StaffNo', '工号'),
    (3, 2, '1', '2', 'StaffName', '姓名');
