using System;
using CLDBCommon;

/// <summary>
/// Restores an application's database from a backup file (the script ESBackUpRepo writes), as an
/// application bought in the store is brought in.
/// </summary>
public class cESRestore : ESRepoBase
{
    public bool RestoreDB(int appId, string file)
    {
        try
        {
            string db;
            using (IESRecordset rs = DBHelper.CreateDba(m_oConnState, "ESSystem").ExecQuery("select Db from ES_Application where AppId=?", ESUserRepo.Pars("AppId", ESDataTypes.ESDtInt4, appId)))
            {
                if (rs.eof)
                {
                    SetErr("应用不存在", CESEnum_ErrType.Customed);
                    return false;
                }
                db = rs.get_fieldsText("Db");
            }
            ESBackUpRepo r = new ESBackUpRepo();
            r.Connect(m_oConnState, db);
            if (r.RestoreApp(file)) return true;
            SetErr(r.ErrDescription, r.ErrNumber, CESEnum_ErrType.Customed);
            return false;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }
}
