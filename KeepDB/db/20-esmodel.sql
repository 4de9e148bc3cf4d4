-- The ES model the client's login and main window read (ESUserConnRepo, ESUserRepo, ESHomeRepo,
-- ESSessionRepo, ESSysSettingRepo, cESM, ESGridLayout, cESBannerRepo, ESAgentSetRepo), with its
-- seed (the application ESApp and its administrator come from 10-keepdb.sql): the administrator's
-- password admin123, the built-in banners. Passwords are stored as the lower-case hex SHA-256 of the password.

CREATE DATABASE IF NOT EXISTS ESSystem;
CREATE DATABASE IF NOT EXISTS ESApp;

-- System-wide settings (one row). ClientVersion empty: any client version is accepted.
CREATE TABLE IF NOT EXISTS ESSystem.ES_SysSetting (
    Id INT NOT NULL PRIMARY KEY,
    ClientVersion VARCHAR(50) NOT NULL DEFAULT '',
    UseIm TINYINT NOT NULL DEFAULT 0,
    EnableETalk TINYINT NOT NULL DEFAULT 0,
    CustomIcon LONGBLOB NULL
);

-- The application's home settings (one row). PwdErrLimit: wrong passwords before the user is
-- locked (0: never); PwdValidDays: days a password stays valid (0: forever).
CREATE TABLE IF NOT EXISTS ESApp.ES_Home (
    Id INT NOT NULL PRIMARY KEY,
    AppTitle VARCHAR(200) NOT NULL DEFAULT '',
    MultiPwd TINYINT NOT NULL DEFAULT 0,
    UseOtpAuth TINYINT NOT NULL DEFAULT 0,
    UseBI TINYINT NOT NULL DEFAULT 0,
    BIUrl VARCHAR(500) NOT NULL DEFAULT '',
    PwdErrLimit INT NOT NULL DEFAULT 5,
    PwdValidDays INT NOT NULL DEFAULT 0
);

-- The users (ES_User of 10-keepdb.sql) get what sign-in needs. AccState: 0 usable, 1 locked (too
-- many wrong passwords), 2 disabled. ExpireDate: the account can't sign in after it.
-- HiddenBanners: ",id,id," of the banners the user hides.
ALTER TABLE ESApp.ES_User
    ADD COLUMN IF NOT EXISTS AddPwd VARCHAR(128) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS Email VARCHAR(200) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS MobilePhone VARCHAR(50) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS DeptId INT NOT NULL DEFAULT 0,
    ADD COLUMN IF NOT EXISTS IsDeptAdmin TINYINT NOT NULL DEFAULT 0,
    ADD COLUMN IF NOT EXISTS ChargeDeptIds VARCHAR(500) NOT NULL DEFAULT '',
    ADD COLUMN IF NOT EXISTS AccState INT NOT NULL DEFAULT 0,
    ADD COLUMN IF NOT EXISTS ExpireDate DATETIME NULL,
    ADD COLUMN IF NOT EXISTS PwdErrTimes INT NOT NULL DEFAULT 0,
    ADD COLUMN IF NOT EXISTS MustChgPwd TINYINT NOT NULL DEFAULT 0,
    ADD COLUMN IF NOT EXISTS PwdNoChange TINYINT NOT NULL DEFAULT 0,
    ADD COLUMN IF NOT EXISTS PwdTime DATETIME NULL,
    ADD COLUMN IF NOT EXISTS LastLoginTime DATETIME NULL,
    ADD COLUMN IF NOT EXISTS HiddenBanners VARCHAR(500) NOT NULL DEFAULT '';

-- The user's options (CESType_UserOption), one row per option.
CREATE TABLE IF NOT EXISTS ESApp.ES_UserOption (
    UserId INT NOT NULL,
    OptName VARCHAR(50) NOT NULL,
    OptValue VARCHAR(500) NOT NULL DEFAULT '',
    PRIMARY KEY (UserId, OptName)
);

-- Who may work on whose behalf: UserId may sign in as ClientUserId.
CREATE TABLE IF NOT EXISTS ESApp.ES_AgentSet (
    UserId INT NOT NULL,
    ClientUserId INT NOT NULL,
    PRIMARY KEY (UserId, ClientUserId)
);

-- Sessions; EndTime is set when the session ends. AgentId: the user who signed in when the
-- session works on UserId's behalf.
CREATE TABLE IF NOT EXISTS ESApp.ES_Session (
    SesId VARCHAR(50) NOT NULL PRIMARY KEY,
    UserId INT NOT NULL,
    AgentId INT NOT NULL DEFAULT 0,
    AppNo INT NOT NULL DEFAULT 0,
    Computer VARCHAR(100) NOT NULL DEFAULT '',
    Ip VARCHAR(100) NOT NULL DEFAULT '',
    LoginTime DATETIME NOT NULL,
    EndTime DATETIME NULL
);

-- Grid and splitter sizes the client keeps per user.
CREATE TABLE IF NOT EXISTS ESApp.ES_GridLayout (
    UserId INT NOT NULL,
    LayoutKey VARCHAR(200) NOT NULL,
    LayoutValue INT NOT NULL DEFAULT 0,
    PRIMARY KEY (UserId, LayoutKey)
);

-- The main window's tabs (栏目). BuiltInId follows CESEnum_BannerBuiltInId.
CREATE TABLE IF NOT EXISTS ESApp.ES_Banner (
    BannerId INT NOT NULL PRIMARY KEY,
    BannerName VARCHAR(100) NOT NULL,
    BuiltIn TINYINT NOT NULL DEFAULT 0,
    BuiltInId INT NOT NULL DEFAULT 0,
    OrdNum INT NOT NULL DEFAULT 0,
    IsDynamic TINYINT NOT NULL DEFAULT 0
);

INSERT IGNORE INTO ESSystem.ES_SysSetting (Id) VALUES (1);
INSERT IGNORE INTO ESApp.ES_Home (Id, AppTitle) VALUES (1, 'ESApp');
-- The administrator of 10-keepdb.sql gets the password admin123 while it has none.
UPDATE ESApp.ES_User SET Pwd = SHA2('admin123', 256), PwdTime = NOW() WHERE UserId = 1 AND (Pwd IS NULL OR Pwd = '');
INSERT IGNORE INTO ESApp.ES_Banner (BannerId, BannerName, BuiltIn, BuiltInId, OrdNum) VALUES
    (1, '导航', 1, 1, 1),
    (4, '我的工作台', 1, 4, 2),
    (3, '设计', 1, 3, 3),
    (2, '系统管理', 1, 2, 4);
