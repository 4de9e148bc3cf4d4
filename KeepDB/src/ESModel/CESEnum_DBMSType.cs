/// <summary>
/// The database system of an external data source (ES_DataSource.DbmsType). The first four
/// numbers are those of CLDBCommon.DBMSTypes; the files spell one system several ways.
/// </summary>
public enum CESEnum_DBMSType
{
    DBMSType_MSSQLServer = 0, DBMSType_SqlSvr = 0, CES_DBMS_SQLSERVER = 0,
    DBMSType_OraODBC = 1, CES_DBMS_ORACLE = 1,
    DBMSType_Access = 2, CES_DBMS_ACCESS = 2,
    DBMSType_MYSQL = 3, CES_DBMS_MYSQL = 3,
    DBMSType_Sybase = 4, CES_DBMS_SYBASE = 4,
    DBMSType_Informix = 5, CES_DBMS_INFORMIX = 5,
    DBMSType_DB2 = 6, CES_DBMS_DB2WIN = 6,
    DBMSType_DB2400 = 7, CES_DBMS_DB2AS400 = 7,
    DBMSType_Sap = 8, CES_DBMS_SQLANYWHERE = 8,
    DBMSType_DM = 9, CES_DBMS_DM = 9,
    DBMSType_PGSQL = 10, DBMSType_PostgreSQL = 10, CES_DBMS_POSTGRESQL = 10,
    DBMSType_GBase8S = 11,
    DBMSType_TIDB = 12,
    DBMSType_OraOLEDB = 13, CES_DBMS_ORACLE11G = 13
}
