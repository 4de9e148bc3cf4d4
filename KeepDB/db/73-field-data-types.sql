-- A field's data type: the ES_DataDomain the tables designer chose for it (0: none chosen, the field is
-- of the first data type of its inner type), so that two types of one inner type (名称 beside 字符) stay apart.
ALTER TABLE ESApp.ES_DtFld ADD COLUMN IF NOT EXISTS DdId INT NOT NULL DEFAULT 0;
