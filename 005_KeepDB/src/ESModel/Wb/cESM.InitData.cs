using System;
using CLDBCommon;

/// <summary>What the import wizard (frmAdm_InitData) asks of the records.</summary>
public partial class cESM
{
    /// <summary>
    /// Makes the rows imported into template rtId's main table records (ES_RepCase), rcIds[i]
    /// filled by userIds[i]. mode 0: no work items; 1: each waits, saved for now, at the first task
    /// for its filler; 2: the first task is done by its filler and the item waits at task tId.
    /// </summary>
    public bool InitDataCases(string rtId, string[] rcIds, int[] userIds, int mode, int tId)
    {
        try
        {
            int pId = 0, first = 0;
            if (mode != 0)
                using (IESRecordset rs = m_oDba.ExecQuery("select PId,TId from ES_wfTask where RtId=? order by TId", P("RtId", rtId)))
                    if (!rs.eof) { pId = rs.get_fieldsInt("PId"); first = rs.get_fieldsInt("TId"); }
            for (int i = 0; i < rcIds.Length; i++)
            {
                DateTime now = DateTime.Now;
                if (!_Exec("insert into ES_RepCase (RcId,RtId,CreUid,CreTime) values (?,?,?,?)", ESUserRepo.Pars("RcId", ESDataTypes.ESDtString, rcIds[i],
                    "RtId", ESDataTypes.ESDtString, rtId, "CreUid", ESDataTypes.ESDtInt4, userIds[i], "CreTime", ESDataTypes.esDateTime, now))) return false;
                if (mode == 0 || first == 0) continue;
                if (!NewWorkItem(rtId, pId, first, rcIds[i], userIds[i], userIds[i], mode == 1 ? 0 : 2, now)) return false;
                if (mode == 2 && !NewWorkItem(rtId, pId, tId, rcIds[i], 0, userIds[i], 0, now)) return false;
            }
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    private bool NewWorkItem(string rtId, int pId, int tId, string rcId, int userId, int sender, int state1, DateTime now)
    {
        return _Exec("insert into ES_WorkItem (WiId,RtId,PId,TId,RcId,UserId,Sender,State1,IsFirst,CreTime,DoneBy,DoneTime) values (?,?,?,?,?,?,?,?,?,?,?,?)",
            ESUserRepo.Pars("WiId", ESDataTypes.ESDtString, DBHelper.GetSysId_s(m_oConnState, CESEnum_SysId.SysIdWiId), "RtId", ESDataTypes.ESDtString, rtId,
            "PId", ESDataTypes.ESDtInt4, pId, "TId", ESDataTypes.ESDtInt4, tId, "RcId", ESDataTypes.ESDtString, rcId, "UserId", ESDataTypes.ESDtInt4, userId,
            "Sender", ESDataTypes.ESDtInt4, sender, "State1", ESDataTypes.ESDtInt4, state1, "IsFirst", ESDataTypes.ESDtInt4, state1 == 2 ? 2 : 0,
            "CreTime", ESDataTypes.esDateTime, now, "DoneBy", ESDataTypes.ESDtInt4, state1 == 2 ? sender : 0, "DoneTime", ESDataTypes.esDateTime, state1 == 2 ? (object)now : null));
    }
}
