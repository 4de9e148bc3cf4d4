-- A template given to a role: ES_TmpAcl keeps the role (RoleId; UserId 0 then), so that who may fill
-- it follows the role's users when it is read. UserId 0 with RoleId 0 is everyone.
ALTER TABLE ESApp.ES_TmpAcl ADD COLUMN IF NOT EXISTS RoleId INT NOT NULL DEFAULT 0, DROP PRIMARY KEY, ADD PRIMARY KEY (RtId, UserId, RoleId);
-- Who may fill a template, as it is read: the users and everyone (0) of its rows, and the users who hold its roles.
CREATE OR REPLACE VIEW ESApp.ES_v_TmpAcl AS
    SELECT RtId, UserId, CanFill FROM ESApp.ES_TmpAcl WHERE RoleId = 0
    UNION ALL SELECT a.RtId, r.UserId, a.CanFill FROM ESApp.ES_TmpAcl a JOIN ESApp.ES_v_UserRole r ON r.RoleId = a.RoleId WHERE a.RoleId <> 0;
