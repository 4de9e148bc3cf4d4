-- The ES model the client's login and main window read (ESUserConnRepo, ESUserRepo, ESHomeRepo,
-- ESSessionRepo, ESSysSettingRepo, cESM, ESGridLayout, cESBannerRepo, ESAgentSetRepo), with its
-- seed: one application (ESApp, database ESApp) and one administrator (login admin, password
-- admin123). Passwords are stored as the lower-case hex SHA-256 of the password.

CREATE DATABASE IF NOT EXISTS ESSystem;
CREATE DATABASE IF NOT EXISTS ESApp;

-- The applications a client can sign in to; AppName is what the login's "app" field names.
CREATE TABLE IF NOT EXISTS ESSystem.ES_App (
    AppId INT NOT NULL PRIMARY KEY,
    AppName VARCHAR(100) NOT NULL UNIQUE,
    DbName VARCHAR(100) NOT NULL,
    AppDesc VARCHAR(500) NULL
);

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

-- AccState: 0 usable, 1 locked (too many wrong passwords), 2 disabled. ExpireDate: the account
-- can't sign in after it. HiddenBanners: ",id,id," of the banners the user hides.
CREATE TABLE IF NOT EXISTS ESApp.ES_User (
    UserId INT NOT NULL PRIMARY KEY,
    Login VARCHAR(50) NOT NULL UNIQUE,
    Name VARCHAR(300) NOT NULL DEFAULT '',
    Pwd VARCHAR(128) NOT NULL DEFAULT '',
    AddPwd VARCHAR(128) NOT NULL DEFAULT '',
    Email VARCHAR(200) NOT NULL DEFAULT '',
    MobilePhone VARCHAR(50) NOT NULL DEFAULT '',
    DeptId INT NOT NULL DEFAULT 0,
    IsAdministrator TINYINT NOT NULL DEFAULT 0,
    IsDeptAdmin TINYINT NOT NULL DEFAULT 0,
    ChargeDeptIds VARCHAR(500) NOT NULL DEFAULT '',
    AccState INT NOT NULL DEFAULT 0,
    ExpireDate DATETIME NULL,
    PwdErrTimes INT NOT NULL DEFAULT 0,
    MustChgPwd TINYINT NOT NULL DEFAULT 0,
    PwdNoChange TINYINT NOT NULL DEFAULT 0,
    PwdTime DATETIME NULL,
    LastLoginTime DATETIME NULL,
    VerCode VARCHAR(20) NOT NULL DEFAULT '',
    VerCodeTime DATETIME NULL,
    HiddenBanners VARCHAR(500) NOT NULL DEFAULT ''
);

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

INSERT IGNORE INTO ESSystem.ES_App (AppId, AppName, DbName, AppDesc) VALUES (1, 'ESApp', 'ESApp', 'ES application');
INSERT IGNORE INTO ESSystem.ES_SysSetting (Id) VALUES (1);
INSERT IGNORE INTO ESApp.ES_Home (Id, AppTitle) VALUES (1, 'ESApp');
INSERT IGNORE INTO ESApp.ES_User (UserId, Login, Name, Pwd, IsAdministrator, PwdTime)
    VALUES (1, 'admin', 'Administrator', SHA2('admin123', 256), 1, NOW());
INSERT IGNORE INTO ESApp.ES_Banner (BannerId, BannerName, BuiltIn, BuiltInId, OrdNum) VALUES
    (1, '导航', 1, 1, 1),
    (4, '我的工作台', 1, 4, 2),
    (3, '设计', 1, 3, 3),
    (2, '系统管理', 1, 2, 4);
