-- A custom query column's hyperlink kind (cESQryFld.LinkType, Enum_LinkType: 1 a fixed template, 2 a template by condition).
ALTER TABLE ESApp.ES_QryFld ADD COLUMN IF NOT EXISTS LinkType INT NOT NULL DEFAULT 0;
-- A WebApi field's data type is the name of a data type of ES_DataDomain (ESWebApiFld.DataType); "" the first text type.
ALTER TABLE ESApp.ES_WebApiFld MODIFY COLUMN DataType VARCHAR(100) NOT NULL DEFAULT '';
UPDATE ESApp.ES_WebApiFld SET DataType = '' WHERE DataType NOT IN (SELECT DdName FROM ESApp.ES_DataDomain);
