-- The data types and system variables as the designer reads them.

USE ESApp;

-- A data type's TimeFmt is a CESEnum_TimeFmt number (1 date, 2 time, 3 date and time, 4 year and
-- month; 0 for the other base types); its list shows when each type was last changed.
UPDATE ES_DataDomain SET TimeFmt = '1' WHERE TimeFmt = 'yyyy-MM-dd';
UPDATE ES_DataDomain SET TimeFmt = '0' WHERE TimeFmt = '';
UPDATE ES_DataDomain SET UpdTime = now(), CreUName = 'Administrator', UpdUName = 'Administrator' WHERE UpdTime IS NULL;

-- The system variables (StdType 1, built in): a field holding one is filled with the user's
-- information that its BuiltInId names (cESM.getUserInfoKey: 1 name, 2 login, 3 department).
INSERT IGNORE INTO ES_Std (StdId, Name, StdType, ClassId, BuiltIn, BuiltInId, CreUName, UpdUName, Def) VALUES
    (1001, '当前用户', 1, 0, 1, 1, 'Administrator', 'Administrator', ''),
    (1002, '当前用户登录名', 1, 0, 1, 2, 'Administrator', 'Administrator', ''),
    (1003, '当前用户部门', 1, 0, 1, 3, 'Administrator', 'Administrator', '');
