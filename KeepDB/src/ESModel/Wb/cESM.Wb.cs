using System;
using System.Collections.Generic;
using CLDBCommon;

/// <summary>What the workbench asks of the records and work items (ES_RepCase, ES_WorkItem and the templates' tables).</summary>
public partial class cESM
{
    /// <summary>Whether a work item that followed wiId (the same record, sent later) is done already.</summary>
    public bool NextStepsHasCom(string wiId)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select count(*) from ES_WorkItem n join ES_WorkItem w on w.RtId=n.RtId and w.RcId=n.RcId and n.CreTime>w.CreTime where w.WiId=? and n.State1=2",
                ESUserRepo.Pars("WiId", ESDataTypes.ESDtString, wiId)))
                return Convert.ToInt32(rs.get_fields(0)) > 0;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>
    /// Deletes the records ids (a comma list) of template rtId from its tables, with their work items and check-outs; rtId
    /// as the workbench's node holds it (of a to-do or done list "rtId/tId", the workbench's 撤销).
    /// </summary>
    public bool CaseDelete(string ids, string rtId, bool b, string other)
    {
        try
        {
            rtId = rtId.Split('/')[0];
            List<string> tabs = new List<string>();
            using (IESRecordset rs = m_oDba.ExecQuery("select distinct d.RealName from ES_Rtt r join ES_Dt d on d.DtId=r.DtId where r.RtId=? and d.Created=1", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId)))
                for (; !rs.eof; rs.MoveNext()) tabs.Add(rs.get_fieldsText(0));
            foreach (string id in ids.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
            {
                foreach (string t in tabs)
                    if (!_Exec("delete from [" + t + "] where RcId=?", ESUserRepo.Pars("RcId", ESDataTypes.ESDtInt4, Convert.ToInt32(id)))) return false;
                if (!_Exec("delete from ES_WorkItem where RtId=? and RcId=?", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId, "RcId", ESDataTypes.ESDtString, id))) return false;
                if (!_Exec("delete from ES_RepCase where RcId=?", ESUserRepo.Pars("RcId", ESDataTypes.ESDtString, id))) return false;
            }
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>Deletes the Word documents ids of the Word template rtId (their check-outs).</summary>
    public bool CaseDelete_Word(string ids, string rtId, bool b)
    {
        foreach (string id in ids.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
            if (!_Exec("delete from ES_RepCase where RcId=? and RtId=?", ESUserRepo.Pars("RcId", ESDataTypes.ESDtString, id, "RtId", ESDataTypes.ESDtString, rtId))) return false;
        return true;
    }

    /// <summary>
    /// Takes back the done work item wiId: it waits again for the user who did it, and the items
    /// sent after it that are not done are deleted (delIds gets them); false with msg when one of
    /// them is done and undoAllNextSteps is not set.
    /// </summary>
    public bool Undo(string wiId, ref string delIds, ref string msg, bool undoAllNextSteps, object other)
    {
        if (!undoAllNextSteps && NextStepsHasCom(wiId)) { msg = "后续步骤已完成"; return false; }
        try
        {
            delIds = "";
            using (IESRecordset rs = m_oDba.ExecQuery("select n.WiId from ES_WorkItem n join ES_WorkItem w on w.RtId=n.RtId and w.RcId=n.RcId and n.CreTime>=w.CreTime and n.WiId<>w.WiId where w.WiId=?",
                ESUserRepo.Pars("WiId", ESDataTypes.ESDtString, wiId)))
                for (; !rs.eof; rs.MoveNext()) delIds += (delIds == "" ? "" : ",") + rs.get_fieldsText(0);
            foreach (string id in delIds.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
                if (!_Exec("delete from ES_WorkItem where WiId=?", ESUserRepo.Pars("WiId", ESDataTypes.ESDtString, id))) return false;
            return _Exec("update ES_WorkItem set State1=1,UserId=DoneBy,DoneTime=null where WiId=?", ESUserRepo.Pars("WiId", ESDataTypes.ESDtString, wiId));
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>The taken work item wiId (State1 1) waits again (State1 0) at its task.</summary>
    public bool ReleaseWorkItem(string wiId)
    {
        return _Exec("update ES_WorkItem set State1=0 where WiId=? and State1=1", P("WiId", wiId));
    }

    /// <summary>Stops the process of record rcId: its work items not done are done by the user now.</summary>
    public bool StopProc(string rcId)
    {
        return _Exec("update ES_WorkItem set State1=2,DoneBy=?,DoneTime=? where RcId=? and State1<2", ESUserRepo.Pars("DoneBy", ESDataTypes.ESDtInt4, m_oConnState.loginInfo.userId,
            "DoneTime", ESDataTypes.esDateTime, DateTime.Now, "RcId", ESDataTypes.ESDtString, rcId));
    }

    /// <summary>Deletes the process of record rcId: all its work items go; the record stays.</summary>
    public bool DelProc(string rcId)
    {
        return _Exec("delete from ES_WorkItem where RcId=?", P("RcId", rcId));
    }

    /// <summary>The rows of table (a system table or view) that belong to record rcId, or to its template rtId where the table has no RcId.</summary>
    public bool GetCaseInfo(string table, string rcId, string rtId, ref IESRecordset rs)
    {
        try
        {
            try { rs = m_oDba.ExecQuery("select * from " + table + " where RcId=?", P("RcId", rcId)); }
            catch (Exception) { rs = m_oDba.ExecQuery("select * from " + table + " where RtId=?", P("RtId", rtId)); }
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>The tables of the Word template rtId: those of the template whose data it prints.</summary>
    public bool GetBenchTmpTable_Word(ref ESRtTables tabs, string rtId, int userId)
    {
        try
        {
            object main;
            using (IESRecordset rs = m_oDba.ExecQuery("select MainRtId from ES_TmpWord where RtId=?", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId)))
                main = rs.eof ? null : rs.get_fields(0);
            if (main == null) { SetErr("Word模板不存在: " + rtId); return false; }
            ESRtTableRepo r = new ESRtTableRepo();
            r.Connect(m_oConnState);
            tabs = r.GetAll(Convert.ToString(main), true);
            if (tabs == null) { SetErr(r.ErrDescription); return false; }
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>
    /// After template rtId's design changed: its map of tables and fields (ES_Rtt, ES_Rtf) keeps only
    /// the places whose table (ES_Dt) and field (ES_DtFld) still stand.
    /// </summary>
    public bool refreshTmpTableWithMap(string rtId)
    {
        cESParams p = P("RtId", rtId);
        return _Exec("delete from ES_Rtf where RtId=? and (FldId not in (select FldId from ES_DtFld) or RttId not in (select RttId from ES_Rtt))", p)
            && _Exec("delete from ES_Rtf where RtId=? and RttId in (select RttId from ES_Rtt where DtId not in (select DtId from ES_Dt))", p)
            && _Exec("delete from ES_Rtt where RtId=? and DtId not in (select DtId from ES_Dt)", p);
    }

    /// <summary>
    /// Whether a form of template rtId (at task wftId of its workflow, 0 none) is saved the new way,
    /// the one the add-in here has: when the template stands and the task is one of its workflow;
    /// else false, and errMsg says which is missing.
    /// </summary>
    public bool UseNewVersionOfSaveForm(string rtId, int wftId, ref string errMsg)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select 1 from ES_Tmp where RtId=?", P("RtId", rtId)))
                if (rs.eof) { errMsg = "模板不存在: " + rtId; return false; }
            if (wftId != 0)
                using (IESRecordset rs = m_oDba.ExecQuery("select 1 from ES_wfTask where TId=? and RtId=?", ESUserRepo.Pars("TId", ESDataTypes.ESDtInt4, wftId, "RtId", ESDataTypes.ESDtString, rtId)))
                    if (rs.eof) { errMsg = "任务不存在: " + wftId; return false; }
            return true;
        }
        catch (Exception ex) { SetErr(ex); errMsg = ex.Message; return false; }
    }

    /// <summary>The BI dashboards (design objects of type DashBoard) as "|id|id|".</summary>
    public string GetDashBoardIdList()
    {
        string s = "|";
        using (IESRecordset rs = m_oDba.ExecQuery("select ObjId from ES_Obj where ObjType=?", ESUserRepo.Pars("ObjType", ESDataTypes.ESDtInt4, (int)CESEnum_objType.DashBoard)))
            for (; !rs.eof; rs.MoveNext()) s += rs.get_fieldsText(0) + "|";
        return s;
    }
}
