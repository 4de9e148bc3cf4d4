-- GalteNia: the tables its DBAgent uses, in the ES system database (Server.ini [Database] db).
USE ESSystem;
-- ES_ImUser: the online sessions, one row per client address (ClientIp:ClientPort).
CREATE TABLE IF NOT EXISTS ES_ImUser (
  ClientIp   varchar(64)  NOT NULL,
  ClientPort int          NOT NULL,
  SessionId  varchar(64)  NULL,
  Uid        varchar(64)  NULL,
  Server     varchar(128) NULL,
  Db         varchar(128) NULL,
  UserLogin  varchar(128) NULL,
  UserName   varchar(128) NULL,
  IsIm       int          NOT NULL DEFAULT 0,
  PRIMARY KEY (ClientIp, ClientPort)
);
-- ES_ImQ: messages waiting for (State 0) or done with (1 succ, 2 err) delivery to a user's
-- clients (Target 0), the WeChat/DingTalk open interface (1) or both (2).
CREATE TABLE IF NOT EXISTS ES_ImQ (
  ImId       int          NOT NULL AUTO_INCREMENT PRIMARY KEY,
  CreTime    datetime     NULL,
  UserId     int          NOT NULL DEFAULT 0,
  TaskId     int          NOT NULL DEFAULT 0,
  AppId      int          NOT NULL DEFAULT 0,
  ImBody     text         NULL,
  SendTime   datetime     NULL,
  SourceType int          NOT NULL DEFAULT 0,
  SourceId   varchar(64)  NULL,
  UserName   varchar(128) NULL,
  UserLogin  varchar(128) NULL,
  State      int          NOT NULL DEFAULT 0,
  ErrDesc    varchar(2000) NULL,
  Target     int          NOT NULL DEFAULT 0,
  FromDisp   varchar(128) NULL,
  Db         varchar(128) NULL
);
-- ES_FW: work-item notices (lists of work items to do, done, deleted) to forward to the
-- clients of a database. SendState 0 wait, 1 succ, 2 fail.
CREATE TABLE IF NOT EXISTS ES_FW (
  NotifyId   int          NOT NULL AUTO_INCREMENT PRIMARY KEY,
  DB         varchar(128) NULL,
  SendTime   datetime     NULL,
  TodoWis    text         NULL,
  DoneWis    text         NULL,
  DeleteWis  text         NULL,
  SendState  int          NOT NULL DEFAULT 0,
  SendResult varchar(2000) NULL
);
-- ES_WxDDApp: the applications whose messages may go to WeChat/DingTalk.
CREATE TABLE IF NOT EXISTS ES_WxDDApp (
  AppId      int          NOT NULL PRIMARY KEY
);
