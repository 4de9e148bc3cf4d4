using System;
using CLDBCommon;

/// <summary>
/// The application's home settings (ES_Home, one row).
/// </summary>
public class ESHomeRepo : ESRepoBase
{
    public ESHome GetOne(bool full, bool other) { return GetOne(full); }

    public ESHome GetOne(bool full)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select * from ES_Home where Id=1"))
            {
                if (rs.eof)
                {
                    SetErr("应用设置不存在", CESEnum_ErrType.Customed);
                    return null;
                }
                return ESModelRow.Fill(new ESHome(), rs);
            }
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    public bool SetAppTitle(string title)
    {
        return _Exec("update ES_Home set AppTitle=? where Id=1", ESUserRepo.Pars("AppTitle", ESDataTypes.ESDtString, title ?? ""));
    }
}
