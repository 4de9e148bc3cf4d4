-- The ES model's tables and fields (ESDBTableRepo, ESRtTableRepo, ESDBTableWordRepo,
-- ESDataDomainRepo, ESDataSourceRepo), and the seed: the data types, the user table Staff with
-- four fields (defined, created as the real table ESApp.Staff and placed on sheet 1 of template 1
-- of 52-templates-workflows-queries.sql), and the table Supplier, defined but not yet created.

use ESApp;

-- data types: a name for an inner column type (BaseType: CESEnum_BaseType)
create table if not exists ES_DataDomain (
  DdId int not null primary key,
  DdName nvarchar(50) not null unique,
  BaseType int not null default 2,
  InnerType nvarchar(50) not null default '',
  DataLen int not null default 0,
  TimeFmt nvarchar(50) not null default '',
  IsIdentity tinyint not null default 0,
  IsSignature tinyint not null default 0,
  LocType int not null default 0
);

-- external data sources (DsType: CESEnum_DSType, DbmsType: CESEnum_DBMSType)
create table if not exists ES_DataSource (
  DsId int not null auto_increment primary key,
  DsName nvarchar(50) not null unique,
  DsType int not null default 0,
  DbmsType int not null default 0,
  Server nvarchar(200) not null default '',
  Port int not null default 0,
  Db nvarchar(128) not null default '',
  Uid nvarchar(128) not null default '',
  Pwd nvarchar(128) not null default '',
  SqlHomeInst tinyint not null default 0
);

-- the database tables the application defines; Created: the real table RealName stands;
-- DsId <> 0: a registered table of that external data source
create table if not exists ES_Dt (
  DtId int not null auto_increment primary key,
  DtName nvarchar(100) not null unique,
  RealName nvarchar(128) not null default '',
  DsId int not null default 0,
  Catalog nvarchar(128) not null default '',
  Schem nvarchar(128) not null default '',
  LinkName nvarchar(128) not null default '',
  IsView tinyint not null default 0,
  Created tinyint not null default 0,
  CanMap tinyint not null default 1,
  Acl nvarchar(1000) not null default '',
  CreTime datetime null
);

-- their fields (DataType: ESDataTypes, BaseType: CESEnum_BaseType, InnerType: the data type's)
create table if not exists ES_DtFld (
  FldId int not null auto_increment primary key,
  DtId int not null,
  No int not null default 0,
  FldName nvarchar(100) not null,
  RealName nvarchar(128) not null default '',
  BaseType int not null default 2,
  DataType int not null default 1,
  InnerType nvarchar(50) not null default '',
  L int not null default 0,
  IsPk tinyint not null default 0,
  NotNull tinyint not null default 0,
  IsVirtual tinyint not null default 0,
  Expr nvarchar(500) not null default '',
  PicType int not null default 0,
  unique key (DtId, FldName)
);

-- a table placed on sheet SheetId of template RtId
create table if not exists ES_Rtt (
  RttId int not null auto_increment primary key,
  RtId nvarchar(50) not null,
  DtId int not null,
  SheetId int not null default 1,
  SheetName nvarchar(100) not null default '',
  Alias nvarchar(100) not null default '',
  Hidden tinyint not null default 0,
  Num int not null default 0,
  Style int not null default 1,
  Required tinyint not null default 0,
  ExtDownward tinyint not null default 0,
  ExtRightward tinyint not null default 0,
  SysFldOrd nvarchar(1000) not null default '',
  HiddenFlds nvarchar(1000) not null default ''
);

-- a field of a placed table, in the cells Rf..Rt x Cf..Ct (DataRng, as A1:B2) of its sheet
create table if not exists ES_Rtf (
  RtfId int not null auto_increment primary key,
  RttId int not null,
  RtId nvarchar(50) not null,
  FldId int not null,
  Alias nvarchar(100) not null default '',
  Rf int not null default 0,
  Cf int not null default 0,
  Rt int not null default 0,
  Ct int not null default 0,
  DataRng nvarchar(100) not null default '',
  DataFormat nvarchar(2000) not null default '',
  TimeFmt nvarchar(50) not null default '',
  HeadMark nvarchar(100) not null default '',
  Hidden tinyint not null default 0,
  NotNull tinyint not null default 0,
  NotNullCond nvarchar(1000) not null default '',
  NotNullDistinct tinyint not null default 0,
  Prompt nvarchar(500) not null default '',
  GrpNo int not null default 0,
  GrpOrdType int not null default 0,
  IsFindFld tinyint not null default 0,
  IsMerge tinyint not null default 0,
  MergeDependFld nvarchar(100) not null default '',
  StdId int not null default 0,
  StdType int not null default 0,
  StdName nvarchar(100) not null default ''
);

create or replace view ES_v_RTTS as
  select r.RttId, r.RtId, r.DtId, d.DtName, d.RealName, r.SheetId, r.SheetName, r.Alias, d.Created, r.Hidden,
         r.Num, r.Style, r.Required, r.ExtDownward, r.ExtRightward, r.SysFldOrd, r.HiddenFlds
  from ES_Rtt r join ES_Dt d on d.DtId = r.DtId;

create or replace view es_v_rtfs as
  select f.RtfId, f.RttId, f.RtId, r.SheetId, f.FldId, d.DtName, fl.FldName, f.Alias, fl.BaseType, fl.L,
         f.Rf, f.Cf, f.Rt, f.Ct, f.DataRng, f.DataFormat, f.TimeFmt, f.HeadMark, f.Hidden, f.NotNull, f.NotNullCond, f.NotNullDistinct,
         f.Prompt, f.GrpNo, f.GrpOrdType, f.IsFindFld, f.IsMerge, f.MergeDependFld, f.StdId, f.StdType, f.StdName
  from ES_Rtf f join ES_Rtt r on r.RttId = f.RttId join ES_Dt d on d.DtId = r.DtId join ES_DtFld fl on fl.FldId = f.FldId;

-- the Word templates' tables, their fields (with the data standard each is filled from) and places
create table if not exists ES_DtWord (
  DtId int not null auto_increment primary key,
  DtName nvarchar(100) not null unique,
  Created tinyint not null default 0
);
create table if not exists ES_DtWordFld (
  FldId int not null auto_increment primary key,
  DtId int not null,
  FldName nvarchar(100) not null,
  BaseType int not null default 2,
  DataType int not null default 1,
  StdId int not null default 0,
  StdType int not null default 0,
  StdName nvarchar(100) not null default ''
);
create table if not exists ES_RttWord (
  RttId int not null auto_increment primary key,
  RtId nvarchar(50) not null,
  DtId int not null,
  Style int not null default 1,
  Hidden tinyint not null default 0,
  Num int not null default 0
);

-- seed
insert ignore into ES_DataDomain (DdId, DdName, BaseType, InnerType, DataLen, TimeFmt) values
  (1, N'字符', 2, 'nvarchar(100)', 100, ''),
  (2, N'整数', 1, 'int', 0, ''),
  (3, N'数值', 1, 'float', 0, ''),
  (4, N'日期', 3, 'datetime', 0, 'yyyy-MM-dd');

insert ignore into ES_Dt (DtId, DtName, RealName, Created, CreTime) values
  (1, 'Staff', 'Staff', 1, now()),
  (2, 'Supplier', 'Supplier', 0, null);
insert ignore into ES_DtFld (FldId, DtId, No, FldName, RealName, BaseType, DataType, InnerType, L, NotNull, IsPk) values
  (1, 1, 1, 'StaffNo', 'StaffNo', 2, 1, 'nvarchar(100)', 20, 1, 1),
  (2, 1, 2, 'StaffName', 'StaffName', 2, 1, 'nvarchar(100)', 50, 1, 0),
  (3, 1, 3, 'BirthDate', 'BirthDate', 3, 4, 'datetime', 0, 0, 0),
  (4, 1, 4, 'Salary', 'Salary', 1, 3, 'float', 0, 0, 0),
  (5, 2, 1, 'SupplierName', 'SupplierName', 2, 1, 'nvarchar(100)', 100, 1, 0),
  (6, 2, 2, 'Phone', 'Phone', 2, 1, 'nvarchar(100)', 30, 0, 0);
create table if not exists Staff (
  RcId int not null auto_increment primary key,
  StaffNo nvarchar(20) not null,
  StaffName nvarchar(50) not null,
  BirthDate datetime null,
  Salary float null
);

insert ignore into ES_Rtt (RttId, RtId, DtId, SheetId, SheetName, Alias, Num) values (1, '1', 1, 1, 'Sheet1', N'员工', 1);
insert ignore into ES_Rtf (RtfId, RttId, RtId, FldId, Rf, Cf, Rt, Ct, DataRng, NotNull, IsFindFld) values
  (1, 1, '1', 1, 2, 2, 2, 2, 'B2', 1, 1),
  (2, 1, '1', 2, 3, 2, 3, 2, 'B3', 1, 1),
  (3, 1, '1', 3, 4, 2, 4, 2, 'B4', 0, 0),
  (4, 1, '1', 4, 5, 2, 5, 2, 'B5', 0, 0);
