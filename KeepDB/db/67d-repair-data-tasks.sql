-- Repairs of the records that lack their system data, run on a schedule (frmRun_RepairData): the
-- steps (a template and 0 repair / 1 delete, JSON) in order.
CREATE TABLE IF NOT EXISTS ESSystem.ES_RepairDataTask (
    TaskId INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    AppId INT NOT NULL DEFAULT 0,
    TaskName VARCHAR(100) NOT NULL,
    Steps TEXT NULL,
    Schedule TEXT NULL
);
-- A custom query's design object carries its own id as RtId (the designer deletes it by that id, as
-- the workbench's query node lists it by ObjId).
UPDATE ESApp.ES_Obj SET RtId = CAST(ObjId AS CHAR) WHERE ObjType = 2;
