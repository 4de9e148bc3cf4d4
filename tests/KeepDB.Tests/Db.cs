using System;
using CLDBCommon;
using Xunit;

/// <summary>
/// The connection the tests use: the application database ESApp of the local server, signed in as
/// the seeded administrator.
/// </summary>
public static class Db
{
    public static CESTypeConnState State(int dbVer = 0)
    {
        CESTypeConnState st = new CESTypeConnState() { db = "ESApp", dbMajorVersion = dbVer };
        st.loginInfo.userId = 1;
        st.loginInfo.userLogin = "admin";
        st.loginInfo.userName = "Administrator";
        st.loginInfo.sesId = "S1";
        st.loginInfo.appNo = (int)CESEnum_AppNo.ExcelClient;
        st.clientInfo.computerName = "PC1";
        st.clientInfo.ip = "127.0.0.1";
        return st;
    }

    public static IDBAccessor Dba(string db = "")
    {
        IDBAccessor dba = DBHelper.CreateDba(State(), db);
        Assert.True(dba != null, "no database: run KeepDB/db/start-db.sh");
        return dba;
    }

    public static void Exec(IDBAccessor dba, string sql)
    {
        dba.ExecSql(ref sql);
    }
}

/// <summary>The tests share the one database, so they run one after another.</summary>
[CollectionDefinition("db", DisableParallelization = true)]
public class DbCollection { }
