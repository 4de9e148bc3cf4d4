namespace CLDBCommon
{
    /// <summary>
    /// Database kinds. MSSQL and MSSQLSERVER are one value (0, the default of GalteNia's ServerIni);
    /// Access and dmAccess likewise.
    /// </summary>
    public enum DBMSTypes
    {
        esDbUnknown = -1,
        MSSQL = 0,
        MSSQLSERVER = MSSQL,
        OracleSql = 1,
        Access = 2,
        dmAccess = Access,
        MySQL = 3,
        OTHER_OLEDB = 4,
        EXT = 5
    }

    /// <summary>
    /// Column data types. The callers name one type set under several schemes (DB_*, AD*, es*, dt*,
    /// ESDt*, C*); each name is an alias of one of the five base values.
    /// </summary>
    public enum ESDataTypes
    {
        DB_STRING = 1,
        DB_INT = 2,
        DB_REAL = 3,
        DB_DATETIME = 4,
        DB_BLOB = 5,

        ADString = DB_STRING,
        ADMemo = DB_STRING,
        adChar = DB_STRING,
        ADInt = DB_INT,
        ADDate = DB_DATETIME,

        esString = DB_STRING,
        esdtString = DB_STRING,
        ESDtString = DB_STRING,
        CVarChar = DB_STRING,
        esInt = DB_INT,
        esInteger = DB_INT,
        esdtInteger = DB_INT,
        ESDtInt = DB_INT,
        ESDtInt4 = DB_INT,
        ESInt = DB_INT,
        ESLong = DB_INT,
        CLng = DB_INT,
        dtINT = DB_INT,
        dfREAL = DB_REAL,
        esdtDecimal = DB_REAL,
        ESDtDouble = DB_REAL,
        CSng = DB_REAL,
        esDateTime = DB_DATETIME,
        esdtDate = DB_DATETIME,
        dtDATE = DB_DATETIME,
        CDate = DB_DATETIME,
        esLongVarBinary = DB_BLOB
    }

    public enum CESEnum_ErrType
    {
        ProgramErr = 0,
        Customed = 1
    }

    public enum EnumFldPrefix
    {
        none = 0,
        tableName = 1,
        viewName = 2,
        tableAlias = 3
    }

    /// <summary>
    /// The system id sequences of DBHelper.GetSysId/GetSysId_s. The Sys*Id ones up to SysIdLinkNo
    /// are character ids; the others are numbers.
    /// </summary>
    public enum CESEnum_SysId
    {
        none = 0,
        SysIdTmpId = 1,
        SysIdRuleId = 2,
        SysIdSesId = 3,
        SysIdLogId = 4,
        SysIdPiId = 5,
        SysIdWiId = 6,
        SysIdRcId = 7,
        SysIdPicNo = 8,
        Ys_Pic = SysIdPicNo,
        SysIdLinkNo = 9,
        enumSyidRole = 101
    }

    public enum CESEnum_dbFunc
    {
        dbfSysDateTime = 0,
        dbfSysDate = 1
    }

    /// <summary>
    /// The user-data system columns, numbered from 0 in order as in FenvaVex.
    /// </summary>
    public enum CESEnum_SysFld
    {
        sysRcId,
        sysWiId,
        sysRn,
        sysCn,
        sysRc1,
        sysChanged,
        sysRtId
    }

    /// <summary>
    /// 0 means the dates are set by the user; 1 to 7 name preset periods; CesNoDateType: no date
    /// period at all.
    /// </summary>
    public enum CesEnum_FilterDateType
    {
        CesNoDateType = -1,
        CesUserDefined = 0,
        CesToday = 1,
        CesYesterday = 2,
        CesWeek = 3,
        CesMonth = 4,
        CesQuarter = 5,
        CesYear = 6,
        CesTomorrow = 7
    }

    /// <summary>
    /// Display-name ids; BaseDBOperator.GetDisplayName gives the name of the member.
    /// </summary>
    public enum Enum_DispName
    {
        ES_HomeInfo_Id,
        ES_Log_OpTime,
        ES_Log_UserName,
        ES_Log_Computer,
        ES_Log_AppName,
        ES_Log_Ip,
        ES_Log_FuncName,
        ES_Log_OpDesc,
        ES_Log_RtName,
        ES_Log_LoginTypeDesc,
        ES_Log_AgentName,
        ES_v_TaskSche_pTime,
        ES_v_TaskSche_eTime,
        ES_v_TaskSche_msg
    }
}
