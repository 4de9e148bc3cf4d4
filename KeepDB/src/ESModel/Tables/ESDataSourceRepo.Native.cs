using System;
using System.Collections.Generic;
using CLDBCommon;

/// <summary>A table or view of an external data source's own database, as its catalogue lists it (type "U" a table, "V" a view).</summary>
public class CESType_DDTable
{
    public string Name = "";
    public string type = "";
    public string schem = "";
}

public class DDTables : List<CESType_DDTable>
{
    public CESType_DDTable Item(int index) { return this[index]; }
}

public partial class ESDataSourceRepo
{
    /// <summary>
    /// The tables and views in the database of the data source dsName (read from its server: the
    /// application's own when SqlHomeInst); dbmsType and db get its DBMS and database. Nothing and the
    /// error when it is not registered or cannot be reached.
    /// </summary>
    public DDTables GetNativeTables(string dsName, ref CESEnum_DBMSType dbmsType, ref string db)
    {
        cESDataSource ds = GetOne(dsName);
        if (ds == null) return null;
        dbmsType = (CESEnum_DBMSType)ds.DbmsType;
        db = ds.Db;
        try
        {
            CESTypeConnState st = m_oConnState;
            if (!ds.SqlHomeInst) { st.dbServer = ds.Server; st.dbPort = ds.Port; st.dbUser = ds.Uid; st.dbPwd = ds.Pwd; }
            st.db = ds.Db;
            IDBAccessor a = DBHelper.CreateDba(st);
            if (a == null) { SetErr("无法连接数据源" + dsName, CESEnum_ErrType.Customed); return null; }
            DDTables l = new DDTables();
            using (IESRecordset rs = a.ExecQuery("select TABLE_NAME,TABLE_TYPE,TABLE_SCHEMA from INFORMATION_SCHEMA.TABLES where TABLE_SCHEMA=? order by TABLE_NAME",
                ESUserRepo.Pars("TABLE_SCHEMA", ESDataTypes.ESDtString, ds.Db)))
                for (; !rs.eof; rs.MoveNext())
                    l.Add(new CESType_DDTable { Name = rs.get_fieldsText(0), type = rs.get_fieldsText(1) == "VIEW" ? "V" : "U", schem = rs.get_fieldsText(2) });
            return l;
        }
        catch (Exception ex) { SetErr(ex); return null; }
    }
}
