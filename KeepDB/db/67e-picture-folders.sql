-- Where a picture or link (ES_Pic) lies: FolderId 0 in Data, else as a file of that system store folder
-- (frmAdm_SavePicOrLinkInNFS moves them; cESM.SavePicOrLinkToNFS/ToDB).
ALTER TABLE ESApp.ES_Pic ADD COLUMN IF NOT EXISTS FolderId INT NOT NULL DEFAULT 0;
