using System;
using System.Collections.Generic;
using System.Reflection;
using CLDBCommon;

/// <summary>Whether a task is limited to some doers (its scopes); the four kinds of scope follow.</summary>
public enum CESEnum_wfAuthType { wfAuthNone = 0, ceNoAuth = 0, wfAuthScope = 1, ceRoleAuth = 1, ceDeptAuth = 2, ceFieldAuth = 3, ceUserAuth = 4, cesAuthType_Url = 5 }
/// <summary>A task scope: by roles, by relation to the sender, by a field of the record, by users.</summary>
public enum CESEnum_wfScopeType { wfScopeRole = 0, wfScopeRelation = 1, wfScopeRtf = 2, wfScopeUser = 3 }
/// <summary>The departments a task role is limited to (1: the departments it names).</summary>
public enum CESEnum_wfDeptScope { CESEnum_wfDeptScope_All = 0, CESEnum_wfDeptScope_Sign = 1 }
/// <summary>Where a task sent back goes.</summary>
public enum CESEnum_wfTaskReturnType { wfReturnNone = 0, wfReturnToSender = 1, ceSender = 1, wfReturnToStarter = 2, ceStarter = 2 }
/// <summary>A task's deadline: none, a number of days, a date and time, a span of natural time, a field's date.</summary>
public enum CESEnum_wfdlType { cesDefDead = 0, cesDayDead = 1, cesBizTimeDead = 2, cesNaᅢveTimeDead = 3, cesFldDead = 4 }
/// <summary>The units of a natural-time deadline; a week's deadline falls on a weekday, cesDay's on a day of the month.</summary>
public enum CESEnum_wftimeUnit { cesMinute = 0, cesHour = 1, cesWorkDay = 2, cesWeek = 3, cesDay = 4 }
/// <summary>The kinds of a field's data (its base type).</summary>
public enum Enum_DataType { Number = 1, Text = 2, DateTime = 3, Order = 4, Economics = 5 }

/// <summary>Who may do a task (its scopes, and the roles of its role scope).</summary>
public class cWftAuth
{
    public CESEnum_wfAuthType AuthType;
    public int ExceptCom;
    public cWftAuthScopes Scopes = new cWftAuthScopes();
    public cWftRoles Roles = new cWftRoles();
}

public class CESType_wftAuthScope
{
    public int TId;
    public CESEnum_wfScopeType ScopeType;
    public string RoleDisp = "";
    public int ActorType;
    public string Relation = "";
    public string RtfIds = "";
    public int RtfMeaning;
    public string UserIds = "";
}
public class cWftAuthScopes : List<CESType_wftAuthScope> { }

/// <summary>A role of a task's role scope, limited to departments by DeptScope.</summary>
public class CESType_wftRole
{
    public int TId;
    public int RoleId;
    public CESEnum_wfDeptScope DeptScope;
    public string DeptNames = "";
    public string DeptIds = "";
}
public class cWftRoles : List<CESType_wftRole> { }

/// <summary>A formula (ES_Rule) a task runs.</summary>
public class CESType_wftRule
{
    public int TId;
    public string RuleId = "";
    public string RuleName = "";
    public KeepDB.Enum_RuleType RuleType;
    public string RuleOp = "";
}
public class cWftRules : List<CESType_wftRule> { }

/// <summary>A message a task sends (on its begin, finish, return, overdue, delay, hurry).</summary>
public class CESType_wftNotice
{
    public int TId;
    public CESEnum_wftNoticeType NoticeType;
    public string NoticeSpec = "";
    public string NoticeTitle = "";
}
public class cWftNotices : List<CESType_wftNotice> { }

public partial class CESType_wftDataTran
{
    public int TId;
    public string DtNameFrom = "";
    /// <summary>The field's base type (Enum_DataType).</summary>
    public int BaseType;
    public string RtfNameFrom = "";
    public int IfIndex;
}

public partial class CESType_wftFld
{
    /// <summary>The kind of the field's table (CESEnum_TabStyle of the client).</summary>
    public int Style;
}

/// <summary>Who may see the workflow's records of others (by role, limited to departments, or by user).</summary>
public class CESType_WFSelfAci
{
    public int PId;
    public int AuthBy;
    public int RoleId;
    public string RoleName = "";
    public int UserId;
    public string UserName = "";
    public int DeptScope;
    public string DeptIds = "";
    public string DeptNames = "";
}
public class cWfSelfAcl : List<CESType_WFSelfAci> { }

public partial class cWorkflow
{
    public bool ShowSelf;
    public cWfSelfAcl SelfAcl = new cWfSelfAcl();
    public List<cWfLink> Links = new List<cWfLink>();
}

public partial class cWfTask
{
    public CESEnum_wfTaskReturnType ReturnType;
    public string SavePrompt = "";
    public bool CommitByData, LogoutAfterCommit, SaveRetData, BackData, CanBatchDealWi, SubmitByMail, OtherVisible, QuickOpen;
    public int PIdNew;
    public CESEnum_wfdlType DlType;
    public int DlNum, DlUnit, DlDay, DlWk;
    public DateTime DlTime = DateTime.Today;
    public string DlFld = "";
    public bool IfRemind;
    public int RemindNum, RemindUnit, Remind1Num, Remind1Unit;
    public cWftAuth Auth = new cWftAuth();
    public cWftRules Rules = new cWftRules();
    public cWftNotices Notices = new cWftNotices();
    public cWftDataTrans DataTrans = new cWftDataTrans();
}

public partial class cWorkflowRepo
{
    private const string cstTaskCols = "TName,TType,TDesc,Flag,IfReadOnly,IfJointData,CanReturn,NoTempSave,PrtEnabled,PrtReadEnabled,SaveCaption,UserIds,"
        + "ReturnType,SavePrompt,CommitByData,LogoutAfterCommit,SaveRetData,BackData,CanBatchDealWi,SubmitByMail,OtherVisible,QuickOpen,PIdNew,TIdNew,RtIdNew,"
        + "DlType,DlNum,DlUnit,DlDay,DlWk,DlTime,DlFld,IfRemind,RemindNum,RemindUnit,Remind1Num,Remind1Unit";

    /// <summary>The formulas of a template (ES_Rule) a task may run.</summary>
    public cWftRules GetAllRules(string rtId)
    {
        return _List<cWftRules, CESType_wftRule>("select RuleId,RuleName,RuleType,Op as RuleOp from ES_Rule where RtId=? order by AppOrder,RuleName", Rt(rtId));
    }

    /// <summary>The workflow of a template with every setting of its tasks; a new empty one when it has none.</summary>
    public cWorkflow GetFull(string rtId)
    {
        List<cWorkflow> l = _List<List<cWorkflow>, cWorkflow>("select PId,RtId,Name,ShowSelf from ES_Workflow where RtId=?", Rt(rtId));
        if (l == null || l.Count == 0) return l == null ? null : new cWorkflow { RtId = rtId };
        cWorkflow wf = l[0];
        wf.SelfAcl = _List<cWfSelfAcl, CESType_WFSelfAci>("select * from ES_wfSelfAci where PId=?", PId(wf.PId));
        wf.Tasks = _List<cWfTasks, cWfTask>("select TId,PId,RtId," + cstTaskCols + " from ES_wfTask where PId=? order by TId", PId(wf.PId));
        if (wf.Tasks == null || wf.SelfAcl == null) return null;
        foreach (cWfTask t in wf.Tasks)
        {
            cESParams p = ESUserRepo.Pars("TId", ESDataTypes.ESDtInt4, t.TId);
            t.Flds = GetAllOfWft(t.TId, t.RtId);
            if ((t.Auth = _One<cWftAuth>("select AuthType,ExceptCom from ES_wfTask where TId=?", p, "")) == null) return null;
            t.Auth.Scopes = _List<cWftAuthScopes, CESType_wftAuthScope>("select * from ES_wfTaskScope where TId=? order by ScopeType", p);
            t.Auth.Roles = _List<cWftRoles, CESType_wftRole>("select * from ES_wfTaskRole where TId=?", p);
            t.Rules = _List<cWftRules, CESType_wftRule>("select r.TId,r.RuleId,u.RuleName,u.RuleType,u.Op as RuleOp from ES_wfTaskRule r join ES_Rule u on u.RuleId=r.RuleId where r.TId=?", p);
            t.Notices = _List<cWftNotices, CESType_wftNotice>("select * from ES_wfTaskNotice where TId=? order by NoticeType", p);
            t.DataTrans = _List<cWftDataTrans, CESType_wftDataTran>("select * from ES_wfTaskDataTran where TId=?", p);
            t.JointConds = _List<List<CESType_wftJointCond>, CESType_wftJointCond>("select RtfId,RtfName,DtName from ES_wfJointCond where TId=?", p);
            if (t.Flds == null || t.Auth.Scopes == null || t.Auth.Roles == null || t.Rules == null || t.Notices == null || t.DataTrans == null || t.JointConds == null) return null;
        }
        if ((wf.Links = _List<List<cWfLink>, cWfLink>("select LinkId,TIdFrom,TIdTo,LinkName,Cond from ES_wfLink where PId=? order by LinkId", PId(wf.PId))) == null) return null;
        foreach (cWfLink k in wf.Links) { k.From = wf.Tasks.ItemById(k.TIdFrom); k.To = wf.Tasks.ItemById(k.TIdTo); }
        return wf;
    }

    /// <summary>Saves a template's workflow: its properties and tasks with all their settings (tasks no longer there are removed).</summary>
    public bool Save(cWorkflow wf)
    {
        bool intran = false;
        BeginTrans(ref intran);
        bool ok = wf.PId == 0
            ? _Exec("insert into ES_Workflow (RtId,Name,ShowSelf) values (?,?,?)", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, wf.RtId, "Name", ESDataTypes.ESDtString, wf.Name, "ShowSelf", ESDataTypes.ESDtInt4, wf.ShowSelf ? 1 : 0))
            : _Exec("update ES_Workflow set Name=?,ShowSelf=? where PId=?", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, wf.Name, "ShowSelf", ESDataTypes.ESDtInt4, wf.ShowSelf ? 1 : 0, "PId", ESDataTypes.ESDtInt4, wf.PId));
        if (ok && wf.PId == 0) wf.PId = Convert.ToInt32(_Scalar("select PId from ES_Workflow where RtId=?", Rt(wf.RtId)));
        string keep = "0";
        foreach (cWfTask t in wf.Tasks) if (t.TId > 0) keep += "," + t.TId;
        string gone = "(select TId from ES_wfTask where PId=" + wf.PId + " and TId not in (" + keep + "))";
        foreach (string tab in new[] { "ES_wfTaskFld", "ES_wfTaskScope", "ES_wfTaskRole", "ES_wfTaskRule", "ES_wfTaskNotice", "ES_wfTaskDataTran", "ES_wfJointCond" })
            ok = ok && _Exec("delete from " + tab + " where TId in " + gone, null);
        ok = ok && _Exec("delete from ES_wfTask where PId=? and TId not in (" + keep + ")", PId(wf.PId))
            && _Exec("delete from ES_wfSelfAci where PId=?", PId(wf.PId));
        foreach (CESType_WFSelfAci a in wf.SelfAcl) { a.PId = wf.PId; ok = ok && Insert("ES_wfSelfAci", a); }
        foreach (cWfTask t in wf.Tasks)
        {
            if (!ok) break;
            t.PId = wf.PId; t.RtId = wf.RtId;
            cESParams ps = Fields(t, cstTaskCols);
            ps.SetValue(-1, "AuthType", (int)t.Auth.AuthType, ESDataTypes.ESDtInt4);
            ps.SetValue(-1, "ExceptCom", t.Auth.ExceptCom, ESDataTypes.ESDtInt4);
            if (t.TId == 0)
            {
                ps.SetValue(-1, "PId", t.PId, ESDataTypes.ESDtInt4);
                ps.SetValue(-1, "RtId", t.RtId, ESDataTypes.ESDtString);
                ok = _Exec("insert into ES_wfTask (" + cstTaskCols + ",AuthType,ExceptCom,PId,RtId) values (" + Marks(ps.count) + ")", ps);
                if (ok) t.TId = Convert.ToInt32(_Scalar("select max(TId) from ES_wfTask where PId=?", PId(t.PId)));
            }
            else
            {
                ps.SetValue(-1, "TId", t.TId, ESDataTypes.ESDtInt4);
                ok = _Exec("update ES_wfTask set " + (cstTaskCols + ",AuthType,ExceptCom").Replace(",", "=?,") + "=? where TId=?", ps);
            }
            cESParams p = ESUserRepo.Pars("TId", ESDataTypes.ESDtInt4, t.TId);
            foreach (string tab in new[] { "ES_wfTaskFld", "ES_wfTaskScope", "ES_wfTaskRole", "ES_wfTaskRule", "ES_wfTaskNotice", "ES_wfTaskDataTran", "ES_wfJointCond" })
                ok = ok && _Exec("delete from " + tab + " where TId=?", p);
            foreach (CESType_wftFld f in t.Flds)
                ok = ok && _Exec("insert into ES_wfTaskFld (TId,RtId,RtfId,RtfName,DtName,Editable,Hidden,DelData,ClearAtBack,AutoCommitData) values (?,?,?,?,?,?,?,?,?,?)",
                    ESUserRepo.Pars("TId", ESDataTypes.ESDtInt4, t.TId, "RtId", ESDataTypes.ESDtString, t.RtId).Also(Fields(f, "RtfId,RtfName,DtName,Editable,Hidden,DelData,ClearAtBack,AutoCommitData")));
            foreach (CESType_wftAuthScope s in t.Auth.Scopes) { s.TId = t.TId; ok = ok && Insert("ES_wfTaskScope", s); }
            foreach (CESType_wftRole r in t.Auth.Roles) { r.TId = t.TId; ok = ok && Insert("ES_wfTaskRole", r); }
            foreach (CESType_wftRule r in t.Rules) ok = ok && _Exec("insert into ES_wfTaskRule (TId,RuleId) values (?,?)", ESUserRepo.Pars("TId", ESDataTypes.ESDtInt4, t.TId, "RuleId", ESDataTypes.ESDtString, r.RuleId));
            foreach (CESType_wftNotice n in t.Notices) { n.TId = t.TId; ok = ok && Insert("ES_wfTaskNotice", n); }
            foreach (CESType_wftDataTran d in t.DataTrans) { d.TId = t.TId; ok = ok && Insert("ES_wfTaskDataTran", d); }
            foreach (CESType_wftJointCond c in t.JointConds)
                ok = ok && _Exec("insert into ES_wfJointCond (TId,RtfId,RtfName,DtName) values (?,?,?,?)", ESUserRepo.Pars("TId", ESDataTypes.ESDtInt4, t.TId).Also(Fields(c, "RtfId,RtfName,DtName")));
        }
        // the routes, between the tasks as now saved (those of a task no longer there go)
        ok = ok && _Exec("delete from ES_wfLink where PId=?", PId(wf.PId));
        wf.Links.RemoveAll(l => !wf.Tasks.Contains(l.From) || !wf.Tasks.Contains(l.To));
        foreach (cWfLink l in wf.Links)
        {
            l.TIdFrom = l.From.TId; l.TIdTo = l.To.TId;
            ok = ok && _Exec("insert into ES_wfLink (PId,TIdFrom,TIdTo,LinkName,Cond) values (?,?,?,?,?)", PId(wf.PId).Also(Fields(l, "TIdFrom,TIdTo,LinkName,Cond")));
        }
        if (ok) ok = CommitTrans(ref intran);
        EndTrans(intran);
        return ok;
    }

    private static cESParams PId(int pId) { return ESUserRepo.Pars("PId", ESDataTypes.ESDtInt4, pId); }
    private static string Marks(int n) { return string.Join(",", new string[n]).Replace(",", "?,") + "?"; }

    /// <summary>Inserts an entity's public fields as the columns of the same names.</summary>
    private bool Insert(string table, object o)
    {
        List<string> cols = new List<string>();
        foreach (FieldInfo f in o.GetType().GetFields()) cols.Add(f.Name);
        cESParams ps = Fields(o, string.Join(",", cols));
        return _Exec("insert into " + table + " (" + string.Join(",", cols) + ") values (" + Marks(ps.count) + ")", ps);
    }

    /// <summary>The parameters of an entity's fields (or read-only properties) named in cols, in that order.</summary>
    private static cESParams Fields(object o, string cols)
    {
        cESParams ps = new cESParams();
        foreach (string c in cols.Split(','))
        {
            object v = o.GetType().GetField(c) is FieldInfo fi ? fi.GetValue(o) : o.GetType().GetProperty(c).GetValue(o, null);
            if (v is bool) v = (bool)v ? 1 : 0;
            else if (v is Enum) v = Convert.ToInt32(v);
            ps.SetValue(-1, c, v, v is int ? ESDataTypes.ESDtInt4 : v is DateTime ? ESDataTypes.DB_DATETIME : ESDataTypes.ESDtString);
        }
        return ps;
    }
}

internal static class cESParamsAlso
{
    /// <summary>Appends the items of more to ps.</summary>
    public static cESParams Also(this cESParams ps, cESParams more)
    {
        for (int i = 0; i < more.count; i++) ps.SetValue(-1, more.get_name(i), more.get_Value(0, i), (ESDataTypes)more.itemDataType(i));
        return ps;
    }
}

/// <summary>A route of the workflow from one task to the next, taken when its condition holds (empty: always).</summary>
public class cWfLink
{
    public int LinkId;
    public int TIdFrom;
    public int TIdTo;
    public string LinkName = "";
    public string Cond = "";
    /// <summary>The tasks it joins; Save takes their TIds (a new task has its TId once saved).</summary>
    public cWfTask From, To;
}
