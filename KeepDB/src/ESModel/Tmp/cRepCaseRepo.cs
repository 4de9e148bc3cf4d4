using System;
using CLDBCommon;

/// <summary>The records (cases) of templates (ES_RepCase): their time span, check-outs and locks.</summary>
public class cRepCaseRepo : ESListRepoBase
{
    private static cESParams Rt(string rtId) { return ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId); }

    /// <summary>The dates of a template's first and last record (yyyy-MM-dd); false when it has none.</summary>
    public bool GetTime(string rtId, ref string dateMin, ref string dateMax, int type)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select min(CreTime),max(CreTime) from ES_RepCase where RtId=?", Rt(rtId)))
            {
                object a = rs.eof ? null : rs.get_fields(0), b = rs.eof ? null : rs.get_fields(1);
                if (a == null || a is DBNull) return false;
                dateMin = Convert.ToDateTime(a).ToString("yyyy-MM-dd");
                dateMax = Convert.ToDateTime(b).ToString("yyyy-MM-dd");
                return true;
            }
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>True when a record of the template is checked out; userNames: who ("a,b").</summary>
    public bool HasCheckoutRC(string rtId, ref string userNames)
    {
        try
        {
            userNames = "";
            using (IESRecordset rs = m_oDba.ExecQuery("select distinct CheckOutBy from ES_RepCase where RtId=? and CheckOutBy<>'' order by CheckOutBy", Rt(rtId)))
                for (; !rs.eof; rs.MoveNext()) userNames += (userNames == "" ? "" : ",") + rs.get_fieldsText("CheckOutBy");
            return userNames != "";
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>Turns record rcId's lock over: a locked one (lock or lock-delete state 1 or 2) is freed (states 0, no check-out),
    /// an unlocked one locked (LockState 1). lockState/lockDeleteState: the record's states as the caller holds them;
    /// -1 reads them from the record, where a check-out counts as locked.</summary>
    public bool OpenLock(string rcId, int lockState, int lockDeleteState)
    {
        bool checkedOut = false;
        if (lockState < 0)
            try
            {
                using (IESRecordset rs = m_oDba.ExecQuery("select CheckOutBy,LockState,LockDeleteState from ES_RepCase where RcId=?", ESUserRepo.Pars("RcId", ESDataTypes.ESDtString, rcId)))
                {
                    if (rs.eof) { SetErr("表单不存在: " + rcId); return false; }
                    checkedOut = rs.get_fieldsText("CheckOutBy") != "";
                    lockState = rs.get_fieldsInt("LockState"); lockDeleteState = rs.get_fieldsInt("LockDeleteState");
                }
            }
            catch (Exception ex) { SetErr(ex); return false; }
        bool locked = checkedOut || lockState == 1 || lockState == 2 || lockDeleteState == 1 || lockDeleteState == 2;
        return _Exec(locked ? "update ES_RepCase set CheckOutBy='',LockState=0,LockDeleteState=0 where RcId=?" : "update ES_RepCase set LockState=1 where RcId=?",
            ESUserRepo.Pars("RcId", ESDataTypes.ESDtString, rcId));
    }
    /// <summary>Record rcId: its template, filler and time, and its open work item; null and the error when there is none.</summary>
    public cRepCase GetOne(string rcId)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select c.RtId,c.CreTime,c.CreUid,c.CheckOutBy,u.UserName,(select max(WiId) from ES_WorkItem w where w.RcId=c.RcId and w.State1=0) as WiId from ES_RepCase c left join ES_User u on u.UserId=c.CreUid where c.RcId=?",
                ESUserRepo.Pars("RcId", ESDataTypes.ESDtString, rcId)))
            {
                if (rs.eof) { SetErr("表单不存在: " + rcId); return null; }
                cRepCase c = new cRepCase { RcId = rcId, RtId = rs.get_fieldsText("RtId"), WiId = rs.get_fieldsText("WiId") };
                object t = rs.get_fields("CreTime");
                if (t != null) c.FillDate = Convert.ToDateTime(t);
                c.Filler.UserName = rs.get_fieldsText("UserName");
                c.Locked = rs.get_fieldsText("CheckOutBy") != "";
                c.Desc = c.RtId + " " + rcId;
                return c;
            }
        }
        catch (Exception ex) { SetErr(ex); return null; }
    }

    /// <summary>Whether record rcId is free to edit in this session (free: checked out by no other session and not locked) and its lock state (actState).</summary>
    public bool CheckState(string rcId, ref string s1, ref string s2, ref bool changed, ref string s3, ref string s4, ref bool free, ref bool changed2, ref int actState)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select CheckOutBy,LockState from ES_RepCase where RcId=?", ESUserRepo.Pars("RcId", ESDataTypes.ESDtString, rcId)))
            {
                if (rs.eof) return false;
                free = (rs.get_fieldsText("CheckOutBy") == "" || rs.get_fieldsText("CheckOutBy") == m_oConnState.loginInfo.sesId) && rs.get_fieldsInt("LockState") == 0;
                actState = rs.get_fieldsInt("LockState");
            }
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }
}

/// <summary>A record (form) of a template: who filled it when, and its open work item.</summary>
public class cRepCase
{
    public string RcId = "", RtId = "", WiId = "", Desc = "";
    /// <summary>A session has it checked out.</summary>
    public bool Locked;
    public DateTime FillDate;
    public ESUserName Filler = new ESUserName();
}

/// <summary>A user as a record names them.</summary>
public class ESUserName
{
    public string UserName = "";
}

namespace ESRef
{
    /// <summary>The add-in's names for the ES model's repositories.</summary>
    public class cRepCaseRepo : global::cRepCaseRepo { }
    public class cTmpRepo : global::cTmpRepo { }
}
