-- The tables designer: a template table's attached fields (ESAttchFieldRepo), a seeded
-- form-control standard (ESStdFormControlRepo: its settings in Def) and the backup table of Staff
-- (frmAdm_TableBak: the table's columns, the row number _rn, record id _rcId and the time _ct kept).

use ESApp;

create table if not exists ES_RttAttchFld (
  Id int not null auto_increment primary key,
  RtId nvarchar(50) not null default '',
  RttId int not null,
  AttchType int not null default 1,
  Name nvarchar(100) not null default '',
  BindRtfId int not null default 0,
  AttchExpr nvarchar(1000) not null default '',
  Dt nvarchar(100) not null default '',
  JoinCond nvarchar(2000) not null default '',
  No int not null default 0,
  key (RttId)
);

insert ignore into ES_Std (StdId, Name, StdType, ClassId, CreUid, CreUName, UpdUName, Def) values
  (1101, '是否选项', 11, 0, 1, 'Administrator', 'Administrator',
   '<fc dsType="0" dtId="0" dtName="" dtFilter="" useIsNull="false" vFldId="0" vFldName="" orderFldId="0" orderFldName="" orderType="1" controlType="1" maxOfRow="3" splitChar="" expSpec=""><v>是</v><v>否</v></fc>');

create table if not exists Staff_bak (
  _rn int not null auto_increment primary key,
  _rcId int not null default 0,
  _ct datetime not null default current_timestamp,
  StaffNo varchar(20) not null default '',
  StaffName varchar(50) not null default '',
  BirthDate datetime null,
  Salary float null
);
insert ignore into Staff_bak (_rn, _rcId, _ct, StaffNo, StaffName, BirthDate, Salary) values
  (1, 901, '2025-01-10 09:00:00', 'S901', '旧员工甲', '1980-03-01', 5000),
  (2, 902, '2025-06-20 09:00:00', 'S902', '旧员工乙', '1985-07-15', 6000),
  (3, 903, now(), 'S903', '旧员工丙', '1990-11-30', 7000);
