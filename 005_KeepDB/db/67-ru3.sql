-- A custom query column's hyperlink kind (cESQryFld.LinkType, Enum_LinkType: 1 a fixed template, 2 a template by condition).
ALTER TABLE ESApp.ES_QryFld ADD COLUMN IF NOT EXISTS LinkType INT NOT NULL DEFAULT 0;
