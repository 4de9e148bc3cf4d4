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

-- Seed: one rule of each kind on the templates 员工登记 (1, table Staff) and 供应商登记 (2).
INSERT IGNORE INTO ESApp.ES_Rule (RuleId, RtId, RuleName, RuleType, Op, RuleDesc, AppOrder, Spec) VALUES
    ('R001', '1', '取员工', 0, '1', '<d txt="{\rtf1 \u21462?\u21592?\u24037? (eRuleQry; 1)}"/>', 1, '<cRuleQry><RuleSpec>&lt;q t="Staff" f="StaffNo,StaffName" s="StaffNo"/&gt;</RuleSpec><DestTabLocalName>Staff</DestTabLocalName></cRuleQry>'),
    ('R002', '1', '调工资', 1, '3', '<d txt="{\rtf1 \u-29693?\u24037?\u-29372? (eRuleUpd; 3)}"/>', 2, '<cRuleUpd><DestTab>Staff</DestTab><UpdSpec>&lt;fs&gt;&lt;f n="Salary" v="Salary*1.1"/&gt;&lt;/fs&gt;</UpdSpec></cRuleUpd>'),
    ('R003', '1', '新建供应商', 2, '3', '<d txt="{\rtf1 \u26032?\u24314?\u20379?\u24212?\u21830? (eRuleNewCase; 3)}"/>', 3, '<cRuleNewCase><DestRtId>2</DestRtId></cRuleNewCase>'),
    ('R004', '1', '插入明细', 3, '3', '<d txt="{\rtf1 \u25554?\u20837?\u26126?\u32454? (eRuleInsDetail; 3)}"/>', 4, '<cRuleInsDetail><DestTab>Staff</DestTab></cRuleInsDetail>'),
    ('R005', '1', '删除明细', 4, '3', '<d txt="{\rtf1 \u21024?\u-27036?\u26126?\u32454? (eRuleDelDetail; 3)}"/>', 5, '<cRuleDelDetail><DestTab>Staff</DestTab></cRuleDelDetail>'),
    ('R006', '1', '删除供应商', 7, '2', '<d txt="{\rtf1 \u21024?\u-27036?\u20379?\u24212?\u21830? (eRuleDelCase; 2)}"/>', 6, '<cRuleDelCase><DestRtId>2</DestRtId></cRuleDelCase>'),
    ('R007', '1', '通知', 11, '3', '<d txt="{\rtf1 \u-28646?\u30693? (eRuleMessage; 3)}"/>', 7, '<cRuleInsDT><Receivers>admin</Receivers><Subject>新员工</Subject></cRuleInsDT>'),
    ('R008', '2', '取供应商员工', 0, '0', '<d txt="{\rtf1 \u21462?\u20379?\u24212?\u21830?\u21592?\u24037? (eRuleQry; 0)}"/>', 1, '<cRuleQry><RuleSpec>&lt;q t="Staff" f="StaffName" s=""/&gt;</RuleSpec></cRuleQry>'),
    ('R009', '2', '新建Word', 12, '3', '<d txt="{\rtf1 \u26032?\u24314?Word (eRuleNewWord; 3)}"/>', 2, '<cRuleNewWord/>');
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
