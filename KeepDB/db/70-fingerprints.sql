-- A user's fingerprint template (系统管理 → 指纹采集), matched at sign-in when fingerprints are on.
ALTER TABLE ESApp.ES_User ADD COLUMN IF NOT EXISTS FpTemplate TEXT NOT NULL DEFAULT '';
