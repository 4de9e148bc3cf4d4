-- The documents related to a record (ES_RepCase.RcId), as the add-in's 相关文档 and the workbench's
-- 相关文档 keep them (frmDm_DocRelaRepCase); seed: the record S001 (RcId 1) has the document 产品说明.
CREATE TABLE IF NOT EXISTS ESApp.ES_DmDocRela (
    RcId VARCHAR(50) NOT NULL,
    DocId INT NOT NULL,
    PRIMARY KEY (RcId, DocId)
);
INSERT IGNORE INTO ESApp.ES_DmDocRela (RcId, DocId) VALUES ('1', 1);
