-- The formulas (rules) of templates (cRuleBaseRepo and the cRule*Repo of each kind): the columns
-- every kind shares, and Spec, the kind's own fields as XML. RuleType is Enum_RuleType; Op the
-- comma-separated enumRuleOP codes of when it runs; AppOrder its place in the template's order.
CREATE TABLE IF NOT EXISTS ESApp.ES_Rule (
    RuleId VARCHAR(50) NOT NULL PRIMARY KEY,
    RtId VARCHAR(50) NOT NULL,
    RuleName VARCHAR(200) NOT NULL,
    RuleType INT NOT NULL,
    Op VARCHAR(100) NOT NULL DEFAULT '',
    RuleDesc TEXT,
    AppOrder INT NOT NULL DEFAULT 0,
    WftIds VARCHAR(500) NOT NULL DEFAULT '',
    WftNames VARCHAR(1000) NOT NULL DEFAULT '',
    AppHide TINYINT NOT NULL DEFAULT 0,
    AppMenu TINYINT NOT NULL DEFAULT 0,
    AppVBA TINYINT NOT NULL DEFAULT 0,
    UseIsNull TINYINT NOT NULL DEFAULT 0,
    FilterCond TEXT,
    ExecConSpec TEXT,
    Spec MEDIUMTEXT,
    UNIQUE KEY (RtId, RuleName)
);

-- Seed: one rule of each kind on the templates 员工登记 (1, table Staff) and 供应商登记 (2), in the codes of the
-- times their dialogs write: 取员工 runs at 修改（或办理）打开时 (3), 删除供应商 at 删除时 (2), 取供应商员工 at 新建打开时 (2),
-- the others by hand (手动应用, 4); those of 员工登记, which has a workflow, at its tasks 填写 and 审批. Only missing
-- rows are loaded: a formula already there keeps what its designer made of it.
INSERT IGNORE INTO ESApp.ES_Rule (RuleId, RtId, RuleName, RuleType, Op, RuleDesc, AppOrder, WftIds, WftNames, FilterCond, Spec) VALUES
    ('R001', '1', '取员工', 0, '3', '<d txt="{\rtf1 \u21462?\u21592?\u24037? (eRuleQry; 3) \u26465?\u20214?: StaffNo = \u26412?\u25253?\u-30616?.Staff.StaffNo}"/>', 1, '1,2', '填写,审批', 'StaffNo = 本报表.Staff.StaffNo', '<cRuleQry><RuleSpec>&lt;q t="Staff" f="StaffNo,StaffName" s="StaffNo"/&gt;</RuleSpec><DestTabLocalName>Staff</DestTabLocalName></cRuleQry>'),
    ('R002', '1', '调工资', 1, '4', '<d txt="{\rtf1 \u-29693?\u24037?\u-29372? (eRuleUpd; 4)}"/>', 2, '1,2', '填写,审批', '', '<cRuleUpd><DestTab>Staff</DestTab><UpdSpec>&lt;fs&gt;&lt;f n="Salary" v="Salary*1.1"/&gt;&lt;/fs&gt;</UpdSpec></cRuleUpd>'),
    ('R003', '1', '新建供应商', 2, '4', '<d txt="{\rtf1 \u26032?\u24314?\u20379?\u24212?\u21830? (eRuleNewCase; 4)}"/>', 3, '1,2', '填写,审批', '', '<cRuleNewCase><DestRtId>2</DestRtId></cRuleNewCase>'),
    ('R004', '1', '插入明细', 3, '4', '<d txt="{\rtf1 \u25554?\u20837?\u26126?\u32454? (eRuleInsDetail; 4)}"/>', 4, '1,2', '填写,审批', '', '<cRuleInsDetail><DestTab>Staff</DestTab></cRuleInsDetail>'),
    ('R005', '1', '删除明细', 4, '4', '<d txt="{\rtf1 \u21024?\u-27036?\u26126?\u32454? (eRuleDelDetail; 4)}"/>', 5, '1,2', '填写,审批', '', '<cRuleDelDetail><DestTab>Staff</DestTab></cRuleDelDetail>'),
    ('R006', '1', '删除供应商', 7, '2', '<d txt="{\rtf1 \u21024?\u-27036?\u20379?\u24212?\u21830? (eRuleDelCase; 2)}"/>', 6, '1,2', '填写,审批', '', '<cRuleDelCase><DestRtId>2</DestRtId></cRuleDelCase>'),
    ('R007', '1', '通知', 11, '4', '<d txt="{\rtf1 \u-28646?\u30693? (eRuleMessage; 4)}"/>', 7, '1,2', '填写,审批', '', '<cRuleInsDT><Receivers>admin</Receivers><Subject>新员工</Subject></cRuleInsDT>'),
    ('R008', '2', '取供应商员工', 0, '2', '<d txt="{\rtf1 \u21462?\u20379?\u24212?\u21830?\u21592?\u24037? (eRuleQry; 2)}"/>', 1, '', '', '', '<cRuleQry><RuleSpec>&lt;q t="Staff" f="StaffName" s=""/&gt;</RuleSpec></cRuleQry>'),
    ('R009', '2', '新建Word', 12, '4', '<d txt="{\rtf1 \u26032?\u24314?Word (eRuleNewWord; 4)}"/>', 2, '', '', '', '<cRuleNewWord/>');
-- 取员工 fills the form's name, birth date and salary from the staff row of the number on the form.
UPDATE ESApp.ES_Rule SET Spec = '<cRuleQry><RuleSpec>&lt;q t="Staff" f="StaffName,BirthDate,Salary" s="StaffNo" c="StaffNo = 本报表.Staff.StaffNo"/&gt;</RuleSpec><DestTabLocalName>Staff</DestTabLocalName><FillManner><Items><ESRuleQry_FillItem><FldName>StaffName</FldName><RtfIdDest>2</RtfIdDest></ESRuleQry_FillItem><ESRuleQry_FillItem><FldName>BirthDate</FldName><RtfIdDest>3</RtfIdDest></ESRuleQry_FillItem><ESRuleQry_FillItem><FldName>Salary</FldName><RtfIdDest>4</RtfIdDest></ESRuleQry_FillItem></Items></FillManner></cRuleQry>' WHERE RuleId = 'R001' AND Spec NOT LIKE '%<FillManner>%';

-- Operation groups of a template (cTmpOpGroupRepo): rules applied together, in the order OrdNo.
CREATE TABLE IF NOT EXISTS ESApp.ES_TmpOpGroup (
    OpGroupId INT NOT NULL PRIMARY KEY,
    RtId VARCHAR(50) NOT NULL,
    OpGroupName VARCHAR(200) NOT NULL,
    Hide TINYINT NOT NULL DEFAULT 0,
    FormOp VARCHAR(20) NOT NULL DEFAULT '',
    CreTime DATETIME NULL,
    CreUid INT NOT NULL DEFAULT 0,
    CreUName VARCHAR(100) NOT NULL DEFAULT '',
    UpdTime DATETIME NULL,
    UpdUid INT NOT NULL DEFAULT 0,
    UpdUName VARCHAR(100) NOT NULL DEFAULT ''
);
CREATE TABLE IF NOT EXISTS ESApp.ES_TmpOpGroupRule (
    OpGroupId INT NOT NULL,
    RuleId VARCHAR(50) NOT NULL,
    RuleType INT NOT NULL,
    OrdNo INT NOT NULL,
    UpdTime DATETIME NULL,
    PRIMARY KEY (OpGroupId, RuleId)
);
