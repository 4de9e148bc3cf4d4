-- The import wizard (frmAdm_InitData, C26): the local database it stages the imported files in
-- (the application's name + Init), the row number an imported row keeps in its table, and the key
-- of Staff (rows whose StaffNo stands already are not imported again).
CREATE DATABASE IF NOT EXISTS ESAppInit CHARACTER SET utf8mb4;
ALTER TABLE ESApp.Staff ADD COLUMN IF NOT EXISTS ExcelServerRn INT NULL;
UPDATE ESApp.ES_DtFld SET IsPk = 1 WHERE DtId = 1 AND FldName = 'StaffNo';
