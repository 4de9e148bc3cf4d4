-- Tables and views of KeepDB's jobs (system log, task schedule, id sequences, delete journal,
-- operation log), and the seed: one application (ESApp) and one administrator (admin).

use ESSystem;

-- id sequences of DBHelper.GetSysId/GetSysId_s: last value taken per sequence name
create table if not exists ES_SysId (
  IdName varchar(50) not null primary key,
  CurVal bigint not null
);

-- delete journal of BOTable.Delete (DBHelper.InsertData2_d_): each deleted row as JSON
create table if not exists _d_ (
  Id bigint not null auto_increment primary key,
  Db nvarchar(128) null,
  TableName nvarchar(256) null,
  DelTime datetime null,
  UserId int null,
  UserName nvarchar(300) null,
  RowData longtext null
);

-- system log (ESSysLogRepo)
create table if not exists ES_SysLog (
  LogId nvarchar(20) not null primary key,
  OpTime datetime null,
  FuncName nvarchar(50) null,
  OpDesc nvarchar(500) null
);

-- task schedule runs (ESSysLogRepo.GetTaskHis)
create table if not exists ES_TaskSche (
  SchNo int not null auto_increment primary key,
  TaskId int null,
  PTime datetime null,
  ETime datetime null,
  State int null,
  Msg nvarchar(1000) null,
  Db nvarchar(256) null
);
create or replace view ES_v_TaskSche as
  select SchNo, TaskId, PTime, ETime, State, Msg, Db from ES_TaskSche;

-- the applications and their databases
create table if not exists ES_Application (
  AppId int not null primary key,
  AppName nvarchar(100) not null,
  Db nvarchar(128) not null
);
insert ignore into ES_Application (AppId, AppName, Db) values (1, 'ESApp', 'ESApp');

use ESApp;

-- the users of the application; UserId 1 is the administrator
create table if not exists ES_User (
  UserId int not null primary key,
  UserLogin nvarchar(50) not null unique,
  UserName nvarchar(300) null,
  Pwd nvarchar(200) null,
  IsAdmin int not null default 0
);
insert ignore into ES_User (UserId, UserLogin, UserName, Pwd, IsAdmin) values (1, 'admin', 'Admin', '', 1);

-- operation log (ESLogRepo)
create table if not exists ES_Log (
  LogId nvarchar(20) not null primary key,
  LogType int null,
  OpTime datetime null,
  SesId nvarchar(50) null,
  UserId int null,
  UserLogin nvarchar(50) null,
  UserName nvarchar(300) null,
  Computer nvarchar(50) null,
  Ip nvarchar(100) null,
  FuncName nvarchar(50) null,
  OpDesc nvarchar(2000) null,
  RtId nvarchar(50) null,
  RcId nvarchar(50) null,
  WiId nvarchar(50) null,
  AppNo int null,
  LoginType int null,
  AgentId int null,
  AgentLogin nvarchar(50) null,
  AgentName nvarchar(300) null,
  SqlStmt longtext null
);

-- AppName names the program (CESEnum_AppNo), LoginTypeDesc the login kind (CESEnum_LoginType);
-- RtName stays null until a template table joins in.
create or replace view ES_v_Log as
  select l.*,
    case l.AppNo when 0 then 'AdminConsole' when 1 then 'ExcelClient' when 2 then 'Web' when 3 then 'WebUpload'
      when 4 then 'SysConsole' when 5 then 'Service' when 6 then 'QzBI' end as AppName,
    cast(null as char(300)) as RtName,
    case l.LoginType when 0 then 'PC' when 1 then 'ESWeb' when 2 then 'IESWeb' when 3 then 'Wx' when 4 then 'IOS'
      when 5 then 'Android' when 6 then 'WxMp' when 7 then 'Ding' when 8 then 'WxMini' when 9 then 'ESBI'
      when 10 then 'WpsJsCln' end as LoginTypeDesc,
    year(l.OpTime) as Yy, month(l.OpTime) as Mm, day(l.OpTime) as Dd
  from ES_Log l;
