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
