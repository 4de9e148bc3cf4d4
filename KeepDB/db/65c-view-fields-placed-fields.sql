-- The tables designer: a view's fields (ESDBViewRepo.Save/GetOne); the database view
-- ES_View.Name is made from them: select Expr as RealName, ... from the view's BaseTables.

use ESApp;

create table if not exists ES_ViewFld (
  ViewId int not null,
  No int not null default 0,
  FldName nvarchar(100) not null,
  RealName nvarchar(128) not null default '',
  BaseType int not null default 2,
  Expr nvarchar(1000) not null default '',
  primary key (ViewId, No)
);

-- the seed view v_Staff of 58-designer.sql gets its fields and its database view
insert ignore into ES_ViewFld (ViewId, No, FldName, RealName, BaseType, Expr) values
  (1, 0, 'StaffNo', '[StaffNo]', 2, 'Staff.StaffNo'), (1, 1, 'StaffName', '[StaffName]', 2, 'Staff.StaffName');
create or replace view v_Staff as select Staff.StaffNo as StaffNo, Staff.StaffName as StaffName from Staff Staff;

-- a picture field's file type (jpg, png ...), as the registered-table dialog keeps it
alter table ES_DtFld modify PicType nvarchar(10) not null default '';

-- a data type that holds a 2-D bar code
alter table ES_DataDomain add column if not exists Is2dBarcode tinyint not null default 0;

-- a placed field (frmDgn_Tables, frmDgn_FldStds, frmDgn_FldHpl): the field it merges with by id, its standards
-- (JSON, ESRtFldStds), the parts of its standard that fields fill (JSON), its hyperlink (LinkType: Enum_LinkType,
-- Links: JSON, ESRtFldLinks) and what the form does with it (not editable, not cleared, kept as text, by fingerprint)
update ES_Rtf set MergeDependFld = '0' where MergeDependFld = '';
alter table ES_Rtf modify MergeDependFld int not null default 0;
alter table ES_Rtf add column if not exists Stds text null;
alter table ES_Rtf add column if not exists Binds text null;
alter table ES_Rtf add column if not exists LinkType int not null default 0;
alter table ES_Rtf add column if not exists Links text null;
alter table ES_Rtf add column if not exists NoEdit tinyint not null default 0;
alter table ES_Rtf add column if not exists NoClear tinyint not null default 0;
alter table ES_Rtf add column if not exists Special tinyint not null default 0;
alter table ES_Rtf add column if not exists InputFinger tinyint not null default 0;
