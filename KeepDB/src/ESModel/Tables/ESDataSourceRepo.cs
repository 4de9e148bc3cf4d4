using System;
using CLDBCommon;

/// <summary>An external data source (ES_DataSource) whose tables the application registers.</summary>
public class cESDataSource
{
    public int Id;
    public string Name = "";
    public int DsType;
    public int DbmsType;
    public string Server = "";
    public int Port;
    public string Db = "";
    public string Uid = "";
    public string Pwd = "";
    public bool SqlHomeInst;
    /// <summary>The server as the designer lists it.</summary>
    public string DataSrc { get { return Server; } }
    public int ErrNumber;
    public string ErrDescription = "";
}

public class cESDataSources : ESKeyedList<cESDataSource>
{
    protected override string KeyOf(cESDataSource d) { return d.Name; }
    protected override int IdOf(cESDataSource d) { return d.Id; }
}

/// <summary>The external data sources (ES_DataSource); their tables are ES_Dt rows with their DsId.</summary>
public partial class ESDataSourceRepo : ESRepoBase
{
    private const string cstCols = "DsId as Id,DsName as Name,DsType,DbmsType,Server,Port,Db,Uid,Pwd,SqlHomeInst";

    public cESDataSources GetAll()
    {
        try
        {
            cESDataSources ds = new cESDataSources();
            using (IESRecordset rs = m_oDba.ExecQuery("select " + cstCols + " from ES_DataSource order by DsName"))
                for (; !rs.eof; rs.MoveNext())
                    ds.Add(ESModelRow.Fill(new cESDataSource(), rs));
            return ds;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>The data source of this name; Nothing and the error when there is none.</summary>
    public cESDataSource GetOne(string name)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select " + cstCols + " from ES_DataSource where DsName=?", ESUserRepo.Pars("DsName", ESDataTypes.ESDtString, name)))
            {
                if (!rs.eof) return ESModelRow.Fill(new cESDataSource(), rs);
                SetErr("数据源" + name + "不存在", CESEnum_ErrType.Customed);
                return null;
            }
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>False, with the reason in msg, when another data source has the name of ds.</summary>
    public bool CheckUnique(cESDataSource ds, ref string msg)
    {
        using (IESRecordset rs = m_oDba.ExecQuery("select DsId from ES_DataSource where DsName=? and DsId<>?",
            ESUserRepo.Pars("DsName", ESDataTypes.ESDtString, ds.Name, "DsId", ESDataTypes.ESDtInt4, ds.Id)))
        {
            if (rs.eof) return true;
            msg = "数据源" + ds.Name + "已存在";
            return false;
        }
    }

    /// <summary>Saves ds: a new one (Id 0) is added and gets its id, else it is updated.</summary>
    public bool RegisterFDS(cESDataSource ds)
    {
        cESParams ps = ESUserRepo.Pars("DsName", ESDataTypes.ESDtString, ds.Name, "DsType", ESDataTypes.ESDtInt4, ds.DsType,
            "DbmsType", ESDataTypes.ESDtInt4, ds.DbmsType, "Server", ESDataTypes.ESDtString, ds.Server, "Port", ESDataTypes.ESDtInt4, ds.Port,
            "Db", ESDataTypes.ESDtString, ds.Db, "Uid", ESDataTypes.ESDtString, ds.Uid, "Pwd", ESDataTypes.ESDtString, ds.Pwd,
            "SqlHomeInst", ESDataTypes.ESDtInt4, ds.SqlHomeInst ? 1 : 0, "DsId", ESDataTypes.ESDtInt4, ds.Id);
        if (ds.Id != 0)
            return _Exec("update ES_DataSource set DsName=?,DsType=?,DbmsType=?,Server=?,Port=?,Db=?,Uid=?,Pwd=?,SqlHomeInst=? where DsId=?", ps);
        if (!_Exec("insert into ES_DataSource (DsName,DsType,DbmsType,Server,Port,Db,Uid,Pwd,SqlHomeInst) values (?,?,?,?,?,?,?,?,?)", ps)) return false;
        cESDataSource saved = GetOne(ds.Name);
        if (saved == null) return false;
        ds.Id = saved.Id;
        return true;
    }

    /// <summary>Removes the data source; refused while tables of it are registered.</summary>
    public bool Delete(int dsId)
    {
        cESParams ps = ESUserRepo.Pars("DsId", ESDataTypes.ESDtInt4, dsId);
        using (IESRecordset rs = m_oDba.ExecQuery("select DtName from ES_Dt where DsId=?", ps))
            if (!rs.eof)
            {
                SetErr("数据源的表" + rs.get_fieldsText("DtName") + "已注册，不能删除", CESEnum_ErrType.Customed);
                return false;
            }
        return _Exec("delete from ES_DataSource where DsId=?", ps);
    }
}
