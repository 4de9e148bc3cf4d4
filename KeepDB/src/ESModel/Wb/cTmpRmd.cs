using System;
using System.Collections.Generic;
using CLDBCommon;

/// <summary>A scheduled task of the application (ESSystem.ES_AutoTask): its name, kind and schedule.</summary>
public class ESAutoTask
{
    public int Id;
    public string Name = "";
    public CESEnum_AutoTaskType TaskType;
    public ESSchedule Schedule = new ESSchedule();
}

/// <summary>The scheduled tasks (ESSystem.ES_AutoTask) of the application the connection names.</summary>
public class ESAutoTaskRepo : ESRepoBase
{
    public ESAutoTask GetOne(int id)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select TaskId,TaskName,TaskType,Schedule from ESSystem.ES_AutoTask where TaskId=?", ESUserRepo.Pars("TaskId", ESDataTypes.ESDtInt4, id)))
            {
                if (rs.eof) { SetErr("任务不存在: " + id, -1, CESEnum_ErrType.Customed); return null; }
                return new ESAutoTask { Id = rs.get_fieldsInt("TaskId"), Name = rs.get_fieldsText("TaskName"), TaskType = (CESEnum_AutoTaskType)rs.get_fieldsInt("TaskType"),
                    Schedule = Newtonsoft.Json.JsonConvert.DeserializeObject<ESSchedule>(rs.get_fieldsText("Schedule")) };
            }
        }
        catch (Exception ex) { SetErr(ex); return null; }
    }

    /// <summary>Adds (Id 0, then Id is the new one's) or updates a task; with validSchedule its schedule must be a valid one.</summary>
    public bool Save(ESAutoTask t, bool validSchedule)
    {
        if (validSchedule && t.Schedule.Description == "") { SetErr(t.Schedule.ErrDescription, -1, CESEnum_ErrType.Customed); return false; }
        cESParams ps = ESUserRepo.Pars("TaskName", ESDataTypes.ESDtString, t.Name, "TaskType", ESDataTypes.ESDtInt4, (int)t.TaskType,
            "Schedule", ESDataTypes.ESDtString, Newtonsoft.Json.JsonConvert.SerializeObject(t.Schedule), "AppId", ESDataTypes.ESDtInt4, m_oConnState.loginInfo.appId, "TaskId", ESDataTypes.ESDtInt4, t.Id);
        if (t.Id != 0) return _Exec("update ESSystem.ES_AutoTask set TaskName=?,TaskType=?,Schedule=?,AppId=? where TaskId=?", ps);
        if (!_Exec("insert into ESSystem.ES_AutoTask (TaskName,TaskType,Schedule,AppId,CreTime) values (?,?,?,?,now())", ps)) return false;
        using (IESRecordset rs = m_oDba.ExecQuery("select max(TaskId) from ESSystem.ES_AutoTask where AppId=?", ESUserRepo.Pars("AppId", ESDataTypes.ESDtInt4, m_oConnState.loginInfo.appId)))
            t.Id = Convert.ToInt32(rs.get_fields(0));
        return true;
    }
}

/// <summary>
/// A template's reminder (ES_TmpRmd, frmRun_TmpRmd): by a date field (TriggerType 0: RtfId, on the day
/// or RmdTimeNum units before/after it, with condition Cond) or by an expression checked on the task's
/// schedule (TriggerType 1: TriggerCond); Title and Body with their variables as &lt;T{id}.F{id}&gt; and
/// &lt;{vTmpName}&gt;; Expr and TriggerExpr the conditions with their fields as T{id}.F{id}.
/// </summary>
public class cTmpRmd
{
    public int RmdId;
    public string RmdName = "";
    public string RtId = "";
    public int TriggerType;
    public int RtfId;
    public int RmdTimeType;
    public int RmdTimeNum;
    public int RmdTimeUnit = 4;
    public DateTime RmdTimeVal = DateTime.Today;
    public string Cond = "";
    public string Expr = "";
    public string TriggerCond = "";
    public string TriggerExpr = "";
    public string Title = "";
    public string Body = "";
    public int TaskId;
    public ESAutoTask Task = new ESAutoTask();
    public int CreUid;
    public string CreUName = "";
    public DateTime CreTime;
    public int UpdUid;
    public string UpdUName = "";
    public DateTime UpdTime;
}

public class cTmpRmdRepo : ESListRepoBase
{
    private const string cstCols = "RmdId,RmdName,RtId,TriggerType,RtfId,RmdTimeType,RmdTimeNum,RmdTimeUnit,RmdTimeVal,Cond,Expr,TriggerCond,TriggerExpr,Title,Body,TaskId,CreUid,CreUName,CreTime,UpdUid,UpdUName,UpdTime";

    public cTmpRmd GetOne(int rmdId)
    {
        return _One<cTmpRmd>("select " + cstCols + " from ES_TmpRmd where RmdId=?", ESUserRepo.Pars("RmdId", ESDataTypes.ESDtInt4, rmdId), "提醒不存在: " + rmdId);
    }

    /// <summary>True when no other reminder has its name; false with the error when one has.</summary>
    public bool CheckUnique(cTmpRmd r)
    {
        try
        {
            if (_Scalar("select RmdId from ES_TmpRmd where RmdName=? and RmdId<>?", ESUserRepo.Pars("RmdName", ESDataTypes.ESDtString, r.RmdName, "RmdId", ESDataTypes.ESDtInt4, r.RmdId)) == null) return true;
            SetErr("提醒名称已存在: " + r.RmdName, -1, CESEnum_ErrType.Customed);
        }
        catch (Exception ex) { SetErr(ex); }
        return false;
    }

    /// <summary>The condition cond with each field "table.field" of the tables tableNames (on rtts) as T{rttId}.F{rtfId}.</summary>
    public string GetSpec(string tableNames, ESRtTables rtts, string cond)
    {
        if (string.IsNullOrEmpty(cond) || rtts == null) return cond ?? "";
        List<string> names = new List<string>((tableNames ?? "").Split(','));
        foreach (ESRtTable t in rtts)
            if (names.Contains(t.Name))
                foreach (ESRtField f in t.Fields)
                    cond = System.Text.RegularExpressions.Regex.Replace(cond, @"(?<![\w.])" + System.Text.RegularExpressions.Regex.Escape(t.Name + "." + f.Name) + @"(?![\w])", "T" + t.Id + ".F" + f.Id);
        return cond;
    }

    /// <summary>Adds (RmdId 0, then RmdId is the new one's) or updates a reminder.</summary>
    public bool Save(cTmpRmd r)
    {
        List<object> p = new List<object> { "RmdName", ESDataTypes.ESDtString, r.RmdName, "RtId", ESDataTypes.ESDtString, r.RtId ?? "", "TriggerType", ESDataTypes.ESDtInt4, r.TriggerType,
            "RtfId", ESDataTypes.ESDtInt4, r.RtfId, "RmdTimeType", ESDataTypes.ESDtInt4, r.RmdTimeType, "RmdTimeNum", ESDataTypes.ESDtInt4, r.RmdTimeNum,
            "RmdTimeUnit", ESDataTypes.ESDtInt4, r.RmdTimeUnit, "RmdTimeVal", ESDataTypes.DB_DATETIME, r.RmdTimeVal, "Cond", ESDataTypes.ESDtString, r.Cond ?? "",
            "Expr", ESDataTypes.ESDtString, r.Expr ?? "", "TriggerCond", ESDataTypes.ESDtString, r.TriggerCond ?? "", "TriggerExpr", ESDataTypes.ESDtString, r.TriggerExpr ?? "",
            "Title", ESDataTypes.ESDtString, r.Title ?? "", "Body", ESDataTypes.ESDtString, r.Body ?? "", "TaskId", ESDataTypes.ESDtInt4, r.TaskId };
        const string cols = "RmdName,RtId,TriggerType,RtfId,RmdTimeType,RmdTimeNum,RmdTimeUnit,RmdTimeVal,Cond,Expr,TriggerCond,TriggerExpr,Title,Body,TaskId";
        if (r.RmdId > 0)
        {
            p.AddRange(new object[] { "UpdUid", ESDataTypes.ESDtInt4, r.UpdUid, "UpdUName", ESDataTypes.ESDtString, r.UpdUName ?? "", "UpdTime", ESDataTypes.DB_DATETIME, r.UpdTime, "RmdId", ESDataTypes.ESDtInt4, r.RmdId });
            return _Exec("update ES_TmpRmd set " + cols.Replace(",", "=?,") + "=?,UpdUid=?,UpdUName=?,UpdTime=? where RmdId=?", ESUserRepo.Pars(p.ToArray()));
        }
        p.AddRange(new object[] { "CreUid", ESDataTypes.ESDtInt4, r.CreUid, "CreUName", ESDataTypes.ESDtString, r.CreUName ?? "", "CreTime", ESDataTypes.DB_DATETIME, r.CreTime });
        if (!_Exec("insert into ES_TmpRmd (" + cols + ",CreUid,CreUName,CreTime) values (?" + new string(',', 17).Replace(",", ",?") + ")", ESUserRepo.Pars(p.ToArray()))) return false;
        r.RmdId = Convert.ToInt32(_Scalar("select RmdId from ES_TmpRmd where RmdName=?", ESUserRepo.Pars("RmdName", ESDataTypes.ESDtString, r.RmdName)));
        return true;
    }
}
