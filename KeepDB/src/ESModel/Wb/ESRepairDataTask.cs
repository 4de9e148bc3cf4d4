using System;
using System.Collections.Generic;
using CLDBCommon;

/// <summary>A step of a repair task: the template whose faulty records it handles, and Op 0 repair, 1 delete.</summary>
public class CESType_RepairDataStep
{
    public string RtId = "";
    public int Op;
}

/// <summary>
/// A scheduled repair of the records that lack their system data (ESSystem.ES_RepairDataTask,
/// frmRun_RepairData): its steps in order, as JSON, and its schedule.
/// </summary>
public class ESRepairDataTask
{
    public int Id;
    public int AppId;
    public string Name = "";
    public List<CESType_RepairDataStep> Steps = new List<CESType_RepairDataStep>();
    public ESSchedule Schedule = new ESSchedule();
    public int StepCount { get { return Steps.Count; } }
    public CESType_RepairDataStep Step(int index) { return Steps[index]; }
}

public class ESRepairDataTaskRepo : ESRepoBase
{
    /// <summary>The task named name of the signed-in application; null and the error when there is none.</summary>
    public ESRepairDataTask GetOne(string name)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select TaskId as Id,AppId,TaskName as Name,Steps as StepsJson,Schedule as ScheduleJson from ESSystem.ES_RepairDataTask where AppId=? and TaskName=?",
                ESUserRepo.Pars("AppId", ESDataTypes.ESDtInt4, m_oConnState.loginInfo.appId, "TaskName", ESDataTypes.ESDtString, name)))
            {
                if (rs.eof) { SetErr("任务不存在: " + name, -1, CESEnum_ErrType.Customed); return null; }
                ESRepairDataTask x = ESModelRow.Fill(new ESRepairDataTask(), rs);
                x.Steps = Newtonsoft.Json.JsonConvert.DeserializeObject<List<CESType_RepairDataStep>>(rs.get_fieldsText("StepsJson")) ?? x.Steps;
                x.Schedule = Newtonsoft.Json.JsonConvert.DeserializeObject<ESSchedule>(rs.get_fieldsText("ScheduleJson")) ?? x.Schedule;
                return x;
            }
        }
        catch (Exception ex) { SetErr(ex); return null; }
    }

    /// <summary>False, with the reason in err, when another task of the application has x's name.</summary>
    public bool CheckUnique(ESRepairDataTask x, ref string err)
    {
        using (IESRecordset rs = m_oDba.ExecQuery("select 1 from ESSystem.ES_RepairDataTask where AppId=? and TaskName=? and TaskId<>?",
            ESUserRepo.Pars("AppId", ESDataTypes.ESDtInt4, m_oConnState.loginInfo.appId, "TaskName", ESDataTypes.ESDtString, x.Name, "TaskId", ESDataTypes.ESDtInt4, x.Id)))
        {
            err = rs.eof ? "" : "任务名称已存在: " + x.Name;
            return rs.eof;
        }
    }

    /// <summary>Adds (Id 0) or updates the task.</summary>
    public bool Save(ESRepairDataTask x)
    {
        x.AppId = m_oConnState.loginInfo.appId;
        cESParams ps = ESUserRepo.Pars("AppId", ESDataTypes.ESDtInt4, x.AppId, "TaskName", ESDataTypes.ESDtString, x.Name,
            "Steps", ESDataTypes.ESDtString, Newtonsoft.Json.JsonConvert.SerializeObject(x.Steps), "Schedule", ESDataTypes.ESDtString, Newtonsoft.Json.JsonConvert.SerializeObject(x.Schedule), "TaskId", ESDataTypes.ESDtInt4, x.Id);
        if (x.Id != 0) return _Exec("update ESSystem.ES_RepairDataTask set AppId=?,TaskName=?,Steps=?,Schedule=? where TaskId=?", ps);
        if (!_Exec("insert into ESSystem.ES_RepairDataTask (AppId,TaskName,Steps,Schedule) values (?,?,?,?)", ps)) return false;
        ESRepairDataTask y = GetOne(x.Name);
        if (y != null) x.Id = y.Id;
        return y != null;
    }
}
