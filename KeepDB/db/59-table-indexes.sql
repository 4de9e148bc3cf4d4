-- The tables designer: the indexes of the data tables (ESDBIndexRepo), made on the real tables;
-- Flds: the key fields as "FldId:order" (1 ascending, 2 descending), comma-separated, in key order.

use ESApp;

create table if not exists ES_DtIdx (
  IdxId int not null auto_increment primary key,
  DtId int not null,
  IdxName nvarchar(128) not null,
  IsClustered tinyint not null default 0,
  IsUnique tinyint not null default 0,
  IsIndex tinyint not null default 1,
  Flds nvarchar(1000) not null default '',
  unique key (DtId, IdxName)
);
