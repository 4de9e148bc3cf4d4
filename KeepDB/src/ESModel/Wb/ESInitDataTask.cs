using System;
using System.Xml;
using CLDBCommon;

/// <summary>
/// A scheduled import into a template's tables (ESSystem.ES_InitDataTask): XmlData the import
/// wizard's settings (frmAdm_InitData: &lt;para rtId file reporter reporterFld wf tId&gt;&lt;t name&gt;...).
/// </summary>
public class ESInitDataTask
{
    public int Id;
    public string Name = "";
    public string RtId = "";
    public string XmlData = "";
    public ESSchedule Schedule = new ESSchedule();

    /// <summary>The settings in words: the file, the detail tables, how records join the workflow.</summary>
    public string ShowDesc()
    {
        if (string.IsNullOrEmpty(XmlData)) return "";
        XmlDocument doc = new XmlDocument();
        doc.LoadXml(XmlData);
        XmlElement p = doc.DocumentElement;
        string s = "文件: " + p.GetAttribute("file");
        foreach (XmlElement t in p.GetElementsByTagName("t")) s += "\r\n子表: " + t.GetAttribute("name");
        string wf = p.GetAttribute("wf");
        return s + "\r\n流程: " + (wf == "2" ? "任务 " + p.GetAttribute("tId") : wf == "1" ? "暂存" : "不关联");
    }
}

public class ESInitDataTaskRepo : ESRepoBase
{
    private const string cstCols = "TaskId as Id,TaskName as Name,RtId,XmlData";

    /// <summary>The task named name of the signed-in application; null and the error when there is none.</summary>
    public ESInitDataTask GetOne(string name)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select " + cstCols + ",Schedule as ScheduleJson from ESSystem.ES_InitDataTask where AppId=? and TaskName=?",
                ESUserRepo.Pars("AppId", ESDataTypes.ESDtInt4, m_oConnState.loginInfo.appId, "TaskName", ESDataTypes.ESDtString, name)))
            {
                if (rs.eof) { SetErr("任务不存在: " + name, -1, CESEnum_ErrType.Customed); return null; }
                ESInitDataTask x = ESModelRow.Fill(new ESInitDataTask(), rs);
                x.Schedule = Newtonsoft.Json.JsonConvert.DeserializeObject<ESSchedule>(rs.get_fieldsText("ScheduleJson")) ?? new ESSchedule();
                return x;
            }
        }
        catch (Exception ex) { SetErr(ex); return null; }
    }

    /// <summary>False, with the name in key, when another task of the application has x's name.</summary>
    public bool CheckUnique(ESInitDataTask x, ref string key)
    {
        key = x.Name;
        using (IESRecordset rs = m_oDba.ExecQuery("select 1 from ESSystem.ES_InitDataTask where AppId=? and TaskName=? and TaskId<>?",
            ESUserRepo.Pars("AppId", ESDataTypes.ESDtInt4, m_oConnState.loginInfo.appId, "TaskName", ESDataTypes.ESDtString, x.Name, "TaskId", ESDataTypes.ESDtInt4, x.Id)))
            return rs.eof;
    }

    /// <summary>Adds (Id 0) or updates the task.</summary>
    public bool Save(ESInitDataTask x)
    {
        cESParams ps = ESUserRepo.Pars("AppId", ESDataTypes.ESDtInt4, m_oConnState.loginInfo.appId, "TaskName", ESDataTypes.ESDtString, x.Name, "RtId", ESDataTypes.ESDtString, x.RtId,
            "XmlData", ESDataTypes.ESDtString, x.XmlData ?? "", "Schedule", ESDataTypes.ESDtString, Newtonsoft.Json.JsonConvert.SerializeObject(x.Schedule), "TaskId", ESDataTypes.ESDtInt4, x.Id);
        if (x.Id != 0) return _Exec("update ESSystem.ES_InitDataTask set AppId=?,TaskName=?,RtId=?,XmlData=?,Schedule=? where TaskId=?", ps);
        if (!_Exec("insert into ESSystem.ES_InitDataTask (AppId,TaskName,RtId,XmlData,Schedule) values (?,?,?,?,?)", ps)) return false;
        ESInitDataTask y = GetOne(x.Name);
        if (y != null) x.Id = y.Id;
        return y != null;
    }
}

public partial class cTmpRepo
{
    /// <summary>Whether template rtId has a main table (its first placed table) with a key field (ES_DtFld.IsPk).</summary>
    public bool hasPk(string rtId)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select count(*) from ES_DtFld f where f.IsPk=1 and f.DtId=(select r.DtId from ES_Rtt r where r.RtId=? order by r.Num,r.RttId limit 1)",
                ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId)))
                return Convert.ToInt32(rs.get_fields(0)) > 0;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }
}
