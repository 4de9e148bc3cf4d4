-- The item a banner of the user's own starts on: its map shown, or its template's or query's
-- node selected, when the banner's workbench opens (uo_Data reads it as cMenuRepo's IsStart).
ALTER TABLE ESApp.ES_BannerItem ADD COLUMN IF NOT EXISTS IsStart TINYINT NOT NULL DEFAULT 0;
