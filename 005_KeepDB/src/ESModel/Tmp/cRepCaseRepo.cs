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

    /// <summary>Frees a checked-out record; lockState/lockDeleteState -1 leave those locks, else set them.</summary>
    public bool OpenLock(string rcId, int lockState, int lockDeleteState)
    {
        return _Exec("update ES_RepCase set CheckOutBy='',LockState=case when ?<0 then LockState else ? end,LockDeleteState=case when ?<0 then LockDeleteState else ? end where RcId=?",
            ESUserRepo.Pars("L1", ESDataTypes.ESDtInt4, lockState, "L2", ESDataTypes.ESDtInt4, lockState, "D1", ESDataTypes.ESDtInt4, lockDeleteState, "D2", ESDataTypes.ESDtInt4, lockDeleteState, "RcId", ESDataTypes.ESDtString, rcId));
    }
}
