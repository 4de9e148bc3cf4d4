using System;
using System.Collections.Generic;
using CLDBCommon;

/// <summary>A column of a table of a data source, as the registered-table dialog lists it.</summary>
public class CESType_DDColumn
{
    public string columnName = "";
    /// <summary>The column's type as the source names it (varchar(50), int ...).</summary>
    public string mapType = "";
    public bool nullable;
    public CESEnum_BaseType baseType;
    public ESDataTypes dataType;
    public int Length;
}

public class DDColumns : List<CESType_DDColumn>
{
    public CESType_DDColumn Item(int index) { return this[index]; }
}

public partial class ESDataSourceRepo
{
    /// <summary>The columns of table (schema schem) of database db of data source dsName ("": the application's
    /// own server); linkName comes back "" and canMap true (the source's tables are read directly). Nothing and the error on failure.</summary>
    public DDColumns GetNativeTabDef(string dsName, int dbmsType, string db, string table, string schem, ref string linkName, ref bool canMap)
    {
        IDBAccessor dba = m_oDba;
        try
        {
            if (!string.IsNullOrEmpty(dsName))
            {
                cESDataSource ds = GetOne(dsName);
                if (ds == null) return null;
                CESTypeConnState st = new CESTypeConnState();
                st.dbmsType = (DBMSTypes)ds.DbmsType;
                st.dbServer = ds.Server; st.dbPort = ds.Port; st.dbUser = ds.Uid; st.dbPwd = ds.Pwd;
                dba = new cDBAccessor(st, ds.Db);
                if (string.IsNullOrEmpty(db)) db = ds.Db;
            }
            DDColumns cols = new DDColumns();
            using (IESRecordset rs = dba.ExecQuery("select column_name,column_type,is_nullable,data_type,coalesce(character_maximum_length,0) from information_schema.columns"
                + " where table_schema=coalesce(nullif(?,''),database()) and table_name=? order by ordinal_position",
                ESUserRepo.Pars("Db", ESDataTypes.ESDtString, db ?? "", "T", ESDataTypes.ESDtString, table)))
                for (; !rs.eof; rs.MoveNext())
                {
                    string type = rs.get_fieldsText(3).ToLowerInvariant();
                    CESType_DDColumn c = new CESType_DDColumn { columnName = rs.get_fieldsText(0), mapType = rs.get_fieldsText(1), nullable = rs.get_fieldsText(2) == "YES",
                        Length = (int)Math.Min(int.MaxValue, Convert.ToInt64(rs.get_fields(4))) };
                    if (type.Contains("int") || type == "decimal" || type == "numeric" || type == "float" || type == "double" || type == "bit")
                    { c.baseType = CESEnum_BaseType.esBaseTypeNum; c.dataType = type.Contains("int") || type == "bit" ? ESDataTypes.ESDtInt4 : ESDataTypes.ESDtDouble; }
                    else if (type.Contains("date") || type.Contains("time"))
                    { c.baseType = CESEnum_BaseType.esBaseTypeDate; c.dataType = ESDataTypes.DB_DATETIME; }
                    else if (type.Contains("blob") || type.Contains("binary"))
                    { c.baseType = CESEnum_BaseType.esBaseTypePic; c.dataType = ESDataTypes.DB_BLOB; }
                    else
                    { c.baseType = type.EndsWith("text") ? CESEnum_BaseType.esBaseTypeNText : CESEnum_BaseType.esBaseTypeString; c.dataType = ESDataTypes.ESDtString; }
                    cols.Add(c);
                }
            if (cols.Count == 0) { SetErr("数据表 " + table + " 不存在或没有列", CESEnum_ErrType.Customed); return null; }
            linkName = "";
            canMap = true;
            return cols;
        }
        catch (Exception ex) { SetErr(ex); return null; }
        finally { if (dba != m_oDba) dba.Close(); }
    }
}
