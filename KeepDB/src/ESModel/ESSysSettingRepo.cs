using System;
using CLDBCommon;

/// <summary>
/// System-wide settings and the applications, kept in the ESSystem database.
/// </summary>
public class ESSysSettingRepo : ESRepoBase
{
    public new void Connect(CESTypeConnState st, string otherDB = "", string localDbKey = "")
    {
        // Always the ESSystem database, whichever application st names.
        base.Connect(st, "ESSystem", "");
    }

    /// <summary>Whether users may reset a forgotten password (for every application).</summary>
    public bool ResetPwd(bool enabled)
    {
        return _Exec("update ES_SysSetting set ResetPwd=? where Id=1", ESUserRepo.Pars("ResetPwd", ESDataTypes.ESDtInt4, enabled ? 1 : 0));
    }

    public cESSysSetting GetOption(bool full)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select ClientVersion" + (full ? ",CustomIcon" : "") + " from ES_SysSetting where Id=1"))
            {
                if (rs.eof)
                {
                    SetErr("系统设置不存在", CESEnum_ErrType.Customed);
                    return null;
                }
                return ESModelRow.Fill(new cESSysSetting(), rs);
            }
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>Whether forms are edited together, and where their server is (ES_ShareDocSetting); null and the error when it can't be read.</summary>
    public ESShareDocSetting GetShareDocSetting()
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select UseShareDoc,ServerUrl from ES_ShareDocSetting where Id=1"))
                return rs.eof ? new ESShareDocSetting() : ESModelRow.Fill(new ESShareDocSetting(), rs);
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    public cESImSetting GetIm()
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select UseIm,EnableETalk from ES_SysSetting where Id=1"))
                return rs.eof ? null : ESModelRow.Fill(new cESImSetting(), rs);
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>
    /// The database and id of the application named appName; false and the error when there is no
    /// such application.
    /// </summary>
    public bool GetApp(string appName, ref string dbName, ref int appId)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select AppId,Db from ES_Application where AppName=?", ESUserRepo.Pars("AppName", ESDataTypes.ESDtString, appName)))
            {
                if (rs.eof)
                {
                    SetErr("应用 " + appName + " 不存在", CESEnum_ErrType.Customed);
                    return false;
                }
                appId = rs.get_fieldsInt("AppId");
                dbName = rs.get_fieldsText("Db");
                return true;
            }
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    /// <summary>The names of all applications, in id order.</summary>
    public System.Collections.Generic.List<string> GetAppNames()
    {
        System.Collections.Generic.List<string> l = new System.Collections.Generic.List<string>();
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select AppName from ES_Application order by AppId"))
                for (; !rs.eof; rs.MoveNext()) l.Add(rs.get_fieldsText("AppName"));
            return l;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }
}

/// <summary>Shared editing of forms: on or off, and the address of its WebSocket server.</summary>
public class ESShareDocSetting
{
    public bool UseShareDoc;
    public string ServerUrl = "";

    /// <summary>The server's address; the setting ES_SHAREDOC_URL, where set, points it elsewhere (a local listener).</summary>
    public string GetShareDocServerUrl(CESTypeConnState st)
    {
        return Environment.GetEnvironmentVariable("ES_SHAREDOC_URL") ?? ServerUrl;
    }
}
