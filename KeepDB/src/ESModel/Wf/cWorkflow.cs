using System;
using System.Collections.Generic;
using CLDBCommon;

/// <summary>A template's workflow (ES_Workflow): PId, its tasks.</summary>
public partial class cWorkflow
{
    public int PId;
    public string RtId = "";
    public string Name = "";
    public cWfTasks Tasks = new cWfTasks();
}

/// <summary>What a workflow task may do with one field (ES_wfTaskFld).</summary>
public partial class CESType_wftFld
{
    public int RtfId;
    public string RtfName = "";
    public string DtName = "";
    public bool Editable;
    public bool Hidden;
    public bool DelData;
    public bool ClearAtBack;
    public string AutoCommitData = "";
}

public class cWftFlds : List<CESType_wftFld>
{
    public CESType_wftFld ItemById(int rtfId) { return Find(f => f.RtfId == rtfId); }
    public bool ContainsId(int rtfId) { return ItemById(rtfId) != null; }
}

/// <summary>A field of a joint's data condition.</summary>
public class CESType_wftJointCond
{
    public int RtfId;
    public string RtfName = "";
    public string DtName = "";
}

/// <summary>A field data goes to when a task hands data on (RtfIdFrom to RtfIdTo).</summary>
public partial class CESType_wftDataTran
{
    public string DtName = "";
    public int RtfIdFrom;
    public int RtfIdTo;
    public string RtfNameTo = "";
}

public class cWftDataTrans : List<CESType_wftDataTran> { }

/// <summary>The kinds of workflow tasks; those below Joint are single tasks.</summary>
public enum CESEnum_wfTaskType
{
    cesNormalTask = 1,
    ceSendOff = 2,
    cesDataTranTask = 3,
    wfTaskTypeTransFormData = cesDataTranTask,
    wfTaskTypeMarking = 4,
    Joint = 10,
    wfTaskType_Distribute = 11,
    /// <summary>An in-point: a task named by a number (ModMain_new.EditTask opens frmDgn_wfIn for it).</summary>
    wfTaskType_In = 12
}

/// <summary>A workflow task (ES_wfTask).</summary>
public partial class cWfTask
{
    public int TId;
    public int PId;
    public string RtId = "";
    public string TName = "";
    public CESEnum_wfTaskType TType = CESEnum_wfTaskType.cesNormalTask;
    public string TDesc = "";
    public int Flag;
    public bool IfReadOnly;
    /// <summary>A joint waits for the data conditions JointConds.</summary>
    public bool IfJointData;
    public List<CESType_wftJointCond> JointConds = new List<CESType_wftJointCond>();
    /// <summary>The task may send back: what ReturnType says (the save writes it to ES_wfTask.CanReturn too).</summary>
    public bool CanReturn { get { return ReturnType != CESEnum_wfTaskReturnType.wfReturnNone; } }
    public bool NoTempSave;
    public bool PrtEnabled;
    public bool PrtReadEnabled;
    public string SaveCaption = "";
    /// <summary>The users who may do the task: ",id,id," (empty: everyone).</summary>
    public string UserIds = "";
    /// <summary>The task and template data go to on commit (set in the designer).</summary>
    public int TIdNew;
    public string RtIdNew = "";
    public cWftFlds Flds = new cWftFlds();
}

public class cWfTasks : List<cWfTask>
{
    public cWfTask ItemById(int tId) { return Find(t => t.TId == tId); }
    public cWfTask this[string tName] { get { return Find(t => t.TName == tName); } }
}

/// <summary>The workflows of templates (ES_Workflow, ES_wfTask, ES_wfTaskFld).</summary>
public partial class cWorkflowRepo : ESListRepoBase
{
    private const string cstTask = "select TId,PId,RtId,TName,TType,TDesc,Flag,IfReadOnly,IfJointData,ReturnType,NoTempSave,PrtEnabled,PrtReadEnabled,SaveCaption,UserIds from ES_wfTask";

    private static cESParams Rt(string rtId) { return ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId); }

    /// <summary>The workflow of a template (key: its RtId), with its tasks when getTasks.</summary>
    public cWorkflow GetOne(string rtId, bool getTasks, bool getRules, bool getFlds)
    {
        cWorkflow wf = _One<cWorkflow>("select PId,RtId,Name from ES_Workflow where RtId=?", Rt(rtId), "模板没有工作流");
        if (wf == null || !getTasks) return wf;
        wf.Tasks = _List<cWfTasks, cWfTask>(cstTask + " where PId=? order by TId", ESUserRepo.Pars("PId", ESDataTypes.ESDtInt4, wf.PId));
        if (wf.Tasks == null) return null;
        if (getFlds)
            foreach (cWfTask t in wf.Tasks)
                if ((t.Flds = GetAllOfWft(t.TId, t.RtId)) == null) return null;
        return wf;
    }

    public bool HasWorkflow(string rtId)
    {
        try { return Convert.ToInt32(_Scalar("select count(*) from ES_wfTask where RtId=?", Rt(rtId))) > 0; }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    public cWfTask GetOneTask(int tId, bool getFlds)
    {
        cWfTask t = _One<cWfTask>(cstTask + " where TId=?", ESUserRepo.Pars("TId", ESDataTypes.ESDtInt4, tId), "工作流任务不存在");
        if (t != null && getFlds && (t.Flds = GetAllOfWft(t.TId, t.RtId)) == null) return null;
        return t;
    }

    /// <summary>The tasks of workflow pId as "id:name|id:name".</summary>
    public string GetAllTasks(int pId)
    {
        cWfTasks l = _List<cWfTasks, cWfTask>(cstTask + " where PId=? order by TId", ESUserRepo.Pars("PId", ESDataTypes.ESDtInt4, pId));
        return l == null ? "" : string.Join("|", l.ConvertAll(t => t.TId + ":" + t.TName));
    }

    /// <summary>The template a task belongs to; empty when there is no such task.</summary>
    public string GetTaskRtId(int tId)
    {
        try { return Convert.ToString(_Scalar("select RtId from ES_wfTask where TId=?", ESUserRepo.Pars("TId", ESDataTypes.ESDtInt4, tId))) ?? ""; }
        catch (Exception ex) { SetErr(ex); return ""; }
    }

    /// <summary>The tasks of a template other than tId as "name,id,name,id".</summary>
    public string GetWfTasks(string rtId, int tId)
    {
        cWfTasks l = _List<cWfTasks, cWfTask>(cstTask + " where RtId=? and TId<>? order by TId", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId, "TId", ESDataTypes.ESDtInt4, tId));
        return l == null ? "" : string.Join(",", l.ConvertAll(t => t.TName + "," + t.TId));
    }

    /// <summary>The tasks of a template the signed-in user may do (UserIds empty or naming him).</summary>
    public cWfTasks GetWftsUserCanOperator(string rtId)
    {
        cWfTasks l = _List<cWfTasks, cWfTask>(cstTask + " where RtId=? order by TId", Rt(rtId));
        if (l != null) l.RemoveAll(t => t.UserIds != "" && !t.UserIds.Contains("," + m_oConnState.loginInfo.userId + ","));
        return l;
    }

    /// <summary>The fields of a template's sheets (es_v_rtfs) that data can go to.</summary>
    public cWftDataTrans GetDtFlds(string rtId)
    {
        return _List<cWftDataTrans, CESType_wftDataTran>("select DtName,RtfId as RtfIdTo,BaseType,case when Alias<>'' then Alias else FldName end as RtfNameTo from es_v_rtfs where RtId=? order by RtfId", Rt(rtId));
    }

    /// <summary>The fields of a task (rtId: its template).</summary>
    public cWftFlds GetAllOfWft(int tId, string rtId)
    {
        return _List<cWftFlds, CESType_wftFld>("select RtfId,RtfName,DtName,Editable,Hidden,DelData,ClearAtBack,AutoCommitData from ES_wfTaskFld where TId=? and RtId=? order by RtfId", ESUserRepo.Pars("TId", ESDataTypes.ESDtInt4, tId, "RtId", ESDataTypes.ESDtString, rtId));
    }

    /// <summary>Removes the workflow of a template with its tasks and their fields.</summary>
    public bool Delete(string rtId)
    {
        bool intran = false;
        BeginTrans(ref intran);
        bool ok = true;
        foreach (string tab in new[] { "ES_wfTaskScope", "ES_wfTaskRole", "ES_wfTaskRule", "ES_wfTaskNotice", "ES_wfTaskDataTran", "ES_wfJointCond" })
            ok = ok && _Exec("delete from " + tab + " where TId in (select TId from ES_wfTask where RtId=?)", Rt(rtId));
        ok = ok && _Exec("delete from ES_wfLink where PId in (select PId from ES_Workflow where RtId=?)", Rt(rtId))
            && _Exec("delete from ES_wfSelfAci where PId in (select PId from ES_Workflow where RtId=?)", Rt(rtId)) && _Exec("delete from ES_wfTaskFld where RtId=?", Rt(rtId)) && _Exec("delete from ES_wfTask where RtId=?", Rt(rtId)) && _Exec("delete from ES_Workflow where RtId=?", Rt(rtId));
        if (ok) ok = CommitTrans(ref intran);
        EndTrans(intran);
        return ok;
    }

    /// <summary>Works on the local database db (the add-in's copy is the application's).</summary>
    public void ConnectLocal(string db, string key)
    {
        m_oDba = DBHelper.CreateDba2Local(db, key);
        if (m_oDba == null) throw new ESDBException("Cannot connect to the database " + db);
    }

    /// <summary>The task of the work item of record rcId done last; null when none is done.</summary>
    public cWfTask GetLastCompleteTask(string rcId)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select TId from ES_WorkItem where RcId=? and State1=2 order by DoneTime desc", ESUserRepo.Pars("RcId", ESDataTypes.ESDtString, rcId)))
                return rs.eof ? null : GetOneTask(rs.get_fieldsInt("TId"), false);
        }
        catch (Exception ex) { SetErr(ex); return null; }
    }
}
