-- System management (uo_SM): departments, roles, role classes and groups, the roles users hold.

-- Departments: DeptNo is the number the tree keys use, SuperNo the number of the one above.
-- "_root" (the organisation) and "_out" (outer units) stand at the top.
CREATE TABLE IF NOT EXISTS ESApp.ES_Dept (
    DeptId INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    DeptNo VARCHAR(50) NOT NULL UNIQUE,
    DeptName VARCHAR(200) NOT NULL,
    SuperNo VARCHAR(50) NOT NULL DEFAULT '',
    IsOuter TINYINT NOT NULL DEFAULT 0,
    IsOrg TINYINT NOT NULL DEFAULT 0,
    OrdNum INT NOT NULL DEFAULT 0
);
INSERT IGNORE INTO ESApp.ES_Dept (DeptId, DeptNo, DeptName, SuperNo, IsOuter, IsOrg) VALUES
    (1, '_root', '本单位', '', 0, 1),
    (2, '_out', '外部单位', '', 1, 1);

-- What system management keeps of a user besides sign-in.
ALTER TABLE ESApp.ES_User
    ADD COLUMN IF NOT EXISTS DispName VARCHAR(300) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS IsDesigner TINYINT NOT NULL DEFAULT 0,
    ADD COLUMN IF NOT EXISTS IsAuthAdmin TINYINT NOT NULL DEFAULT 0,
    ADD COLUMN IF NOT EXISTS BuiltIn TINYINT NOT NULL DEFAULT 0,
    ADD COLUMN IF NOT EXISTS OrdNum INT NOT NULL DEFAULT 0;
UPDATE ESApp.ES_User SET BuiltIn = 1, DeptId = 1 WHERE UserId = 1 AND DeptId = 0;

-- Role classes (SuperId 0: a top one) and roles; RoleId from the enumSyidRole sequence.
CREATE TABLE IF NOT EXISTS ESApp.ES_RoleClass (
    ClassId INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    ClassName VARCHAR(200) NOT NULL,
    SuperId INT NOT NULL DEFAULT 0,
    OrdNum INT NOT NULL DEFAULT 0
);
CREATE TABLE IF NOT EXISTS ESApp.ES_Role (
    RoleId INT NOT NULL PRIMARY KEY,
    RoleName VARCHAR(200) NOT NULL UNIQUE,
    Description VARCHAR(500) NOT NULL DEFAULT '',
    BuiltIn TINYINT NOT NULL DEFAULT 0,
    ClassId INT NOT NULL DEFAULT 0,
    SuperRoleId INT NOT NULL DEFAULT 0,
    CreUid INT NOT NULL DEFAULT 0,
    CreUName VARCHAR(300) NOT NULL DEFAULT '',
    UpdUid INT NOT NULL DEFAULT 0,
    UpdUName VARCHAR(300) NOT NULL DEFAULT '',
    UpdTime DATETIME NULL
);
INSERT IGNORE INTO ESApp.ES_Role (RoleId, RoleName, Description, BuiltIn, UpdTime) VALUES (1, '所有人员', '每个用户都有的角色', 1, NOW());
INSERT INTO ESSystem.ES_SysId (IdName, CurVal) SELECT 'enumSyidRole', 100 FROM DUAL
    WHERE NOT EXISTS (SELECT 1 FROM ESSystem.ES_SysId WHERE IdName = 'enumSyidRole');

-- Role groups and their roles.
CREATE TABLE IF NOT EXISTS ESApp.ES_RoleGroup (
    GroupId INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
    GroupName VARCHAR(200) NOT NULL
);
CREATE TABLE IF NOT EXISTS ESApp.ES_RoleGroupRole (
    GroupId INT NOT NULL,
    RoleId INT NOT NULL,
    PRIMARY KEY (GroupId, RoleId)
);

-- The roles users hold; DeptScope 0 all departments, 1 the departments DeptIds, 2 the user's own.
CREATE TABLE IF NOT EXISTS ESApp.ES_UserRole (
    UserId INT NOT NULL,
    RoleId INT NOT NULL,
    DeptScope INT NOT NULL DEFAULT 0,
    DeptIds VARCHAR(500) NOT NULL DEFAULT '',
    DeptNames VARCHAR(1000) NOT NULL DEFAULT '',
    PRIMARY KEY (UserId, RoleId)
);
