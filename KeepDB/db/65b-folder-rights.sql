-- System management: the file store folders' rights by role or user, the additional
-- properties' data type by name.

-- A folder's rights as the administrator gives them (frmNFS_FolderAuth): AuthType 0 a role (RoleId, in the
-- departments DeptIds when DeptScope is 1), 1 a user; Rights as ES_NFSFolderAcl's, plus 32 delete folders,
-- 64 rename folders, 128 delete files. Saving them writes each user's rights into ES_NFSFolderAcl.
CREATE TABLE IF NOT EXISTS ESApp.ES_NFSFolderAci (
    AuthId INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    FolderId INT NOT NULL,
    AuthType INT NOT NULL DEFAULT 0,
    RoleId INT NOT NULL DEFAULT 0,
    UserId INT NOT NULL DEFAULT 0,
    DeptScope INT NOT NULL DEFAULT 0,
    DeptIds VARCHAR(500) NOT NULL DEFAULT '',
    DeptNames VARCHAR(1000) NOT NULL DEFAULT '',
    Rights INT NOT NULL DEFAULT 0
);

-- frmAdm_AddProp keeps a property's data type by its name.
ALTER TABLE ESApp.ES_UserAddPropSetting MODIFY DataType VARCHAR(100) NOT NULL DEFAULT '';
ALTER TABLE ESApp.ES_AddPropSetting MODIFY DataType VARCHAR(100) NOT NULL DEFAULT '';
