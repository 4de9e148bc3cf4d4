-- The routes of a workflow (cWfLink, ModMain_new.EditRoute): from task TIdFrom to task TIdTo of workflow PId,
-- taken when Cond holds (empty: always). An in-point is a task of TType 12 (CESEnum_wfTaskType.wfTaskType_In)
-- named by a number (frmDgn_wfIn).
CREATE TABLE IF NOT EXISTS ESApp.ES_wfLink (
    LinkId INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    PId INT NOT NULL,
    TIdFrom INT NOT NULL,
    TIdTo INT NOT NULL,
    LinkName VARCHAR(100) NOT NULL DEFAULT '',
    Cond VARCHAR(2000) NOT NULL DEFAULT ''
);
