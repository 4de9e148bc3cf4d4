-- The designer: the templates and queries a banner of the user's own shows (ES_BannerItem, a
-- dynamic banner's field per item), a dynamic banner's layout and data standard, the mobile functions
-- (ES_MbFunc: OpType of Enum_FuncOpType, LinkId the template's RtId or the query's, LinkType its ObjType).
ALTER TABLE ESApp.ES_Banner ADD COLUMN IF NOT EXISTS Layout INT NOT NULL DEFAULT 0,
    ADD COLUMN IF NOT EXISTS StdId INT NOT NULL DEFAULT 0;
CREATE TABLE IF NOT EXISTS ESApp.ES_BannerItem (
    BannerId INT NOT NULL,
    ObjId INT NOT NULL,
    FilterFldId VARCHAR(50) NOT NULL DEFAULT '',
    FilterFldName VARCHAR(200) NOT NULL DEFAULT '',
    OrdNum INT NOT NULL DEFAULT 0,
    PRIMARY KEY (BannerId, ObjId)
);
CREATE TABLE IF NOT EXISTS ESApp.ES_MbFunc (
    FuncId INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    FuncNo VARCHAR(50) NOT NULL DEFAULT '',
    FuncName VARCHAR(100) NOT NULL,
    LinkId VARCHAR(50) NOT NULL DEFAULT '',
    LinkType INT NOT NULL DEFAULT 1,
    OpType INT NOT NULL DEFAULT 1
);
