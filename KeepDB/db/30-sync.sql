-- ESSyncServer: the data-sharing tables of the ES database (ESSync.ESSync reads and writes them).

use ESSystem;

-- Each sync server (by machine name): whether it shares data and the port its sub servers call.
CREATE TABLE IF NOT EXISTS es_sync_server (
  ServerName varchar(100) NOT NULL PRIMARY KEY,
  UseSync int NOT NULL DEFAULT 0,
  ListenPort int NOT NULL DEFAULT 0
);

-- The shared databases and the distribution server each one hands to its sub servers.
CREATE TABLE IF NOT EXISTS es_sync_db (
  Db varchar(100) NOT NULL PRIMARY KEY,
  DistServerName varchar(100) NOT NULL DEFAULT '',
  DistServerIp varchar(50) NOT NULL DEFAULT '',
  DistServerPort int NOT NULL DEFAULT 0,
  WinLogin varchar(100) NOT NULL DEFAULT '',
  WinPwd varchar(100) NOT NULL DEFAULT '',
  RootPath varchar(255) NOT NULL DEFAULT ''
);

-- The sub servers registered for a shared database.
CREATE TABLE IF NOT EXISTS es_sync_subserver (
  SubServerNo int NOT NULL AUTO_INCREMENT PRIMARY KEY,
  SubServerName varchar(100) NOT NULL,
  Db varchar(100) NOT NULL,
  RegTime datetime NULL,
  LastSyncTime datetime NULL
);

-- The schedule: each entry syncs one sub server every IntervalMin minutes.
CREATE TABLE IF NOT EXISTS es_sync_sche (
  ScheId int NOT NULL AUTO_INCREMENT PRIMARY KEY,
  SubServerNo int NOT NULL,
  IntervalMin int NOT NULL DEFAULT 60,
  NextTime datetime NULL,
  LastTime datetime NULL
);

-- One row per scheduled sync run.
CREATE TABLE IF NOT EXISTS es_sync_log (
  LogId int NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ScheId int NOT NULL,
  SubServerNo int NOT NULL,
  ExecTime datetime NOT NULL
);
