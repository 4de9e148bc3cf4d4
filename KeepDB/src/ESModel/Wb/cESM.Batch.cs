using System;
using System.Xml;
using CLDBCommon;

/// <summary>What the import wizard (frmAdm_InitData) and the batch processing of work items (frmRun_BatchDealWi) ask of the records.</summary>
public partial class cESM
{
    /// <summary>
    /// Makes the rows imported into template rtId's main table records (ES_RepCase), rcIds[i]
    /// filled by userIds[i]. mode 0: no work items; 1: each waits, saved for now, at the first task
    /// for its filler, its flow's first item (IsFirst 2, as CaseNew's); 2: the first task is done by its filler and the item waits at task tId.
    /// </summary>
    public bool InitDataCases(string rtId, string[] rcIds, int[] userIds, int mode, int tId)
    {
        try
        {
            int pId = 0, first = 0;
            if (mode != 0)
                using (IESRecordset rs = m_oDba.ExecQuery("select PId,TId from ES_wfTask where RtId=? and TType<>12 order by TId", P("RtId", rtId)))
                    if (!rs.eof) { pId = rs.get_fieldsInt("PId"); first = rs.get_fieldsInt("TId"); }
            for (int i = 0; i < rcIds.Length; i++)
            {
                DateTime now = DateTime.Now;
                if (!_Exec("insert into ES_RepCase (RcId,RtId,CreUid,CreTime) values (?,?,?,?)", ESUserRepo.Pars("RcId", ESDataTypes.ESDtString, rcIds[i],
                    "RtId", ESDataTypes.ESDtString, rtId, "CreUid", ESDataTypes.ESDtInt4, userIds[i], "CreTime", ESDataTypes.esDateTime, now))) return false;
                if (mode == 0 || first == 0) continue;
                if (!NewWorkItem(rtId, pId, first, rcIds[i], userIds[i], userIds[i], mode == 1 ? 0 : 2, now, null, true)) return false;
                if (mode == 2 && !NewWorkItem(rtId, pId, tId, rcIds[i], 0, userIds[i], 0, now)) return false;
            }
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    private bool NewWorkItem(string rtId, int pId, int tId, string rcId, int userId, int sender, int state1, DateTime now, string wiId = null, bool first = false)
    {
        return _Exec("insert into ES_WorkItem (WiId,RtId,PId,TId,RcId,UserId,Sender,State1,IsFirst,CreTime,DoneBy,DoneTime) values (?,?,?,?,?,?,?,?,?,?,?,?)",
            ESUserRepo.Pars("WiId", ESDataTypes.ESDtString, wiId ?? DBHelper.GetSysId_s(m_oConnState, CESEnum_SysId.SysIdWiId), "RtId", ESDataTypes.ESDtString, rtId,
            "PId", ESDataTypes.ESDtInt4, pId, "TId", ESDataTypes.ESDtInt4, tId, "RcId", ESDataTypes.ESDtString, rcId, "UserId", ESDataTypes.ESDtInt4, userId,
            "Sender", ESDataTypes.ESDtInt4, sender, "State1", ESDataTypes.ESDtInt4, state1, "IsFirst", ESDataTypes.ESDtInt4, state1 == 2 || first ? 2 : 0,
            "CreTime", ESDataTypes.esDateTime, now, "DoneBy", ESDataTypes.ESDtInt4, state1 == 2 ? sender : 0, "DoneTime", ESDataTypes.esDateTime, state1 == 2 ? (object)now : null));
    }

    /// <summary>
    /// Does the work items wiIds (of records rcIds, template rtId) at once: the values of datas
    /// (&lt;... &gt;&lt;Data Id="rtfId" v="value"/&gt;...) go into each record's fields, each item is done
    /// by the user, and one waits for anyone at the next task: nextWfts' ("TId,TName", as CheckNextWfts gives it),
    /// else where the routes lead for the record's values (NextTask).
    /// </summary>
    public bool BatchDealWi(string rtId, string[] wiIds, string[] rcIds, string datas, string nextWfts = "")
    {
        try
        {
            XmlDocument doc = new XmlDocument();
            if (!string.IsNullOrEmpty(datas)) doc.LoadXml(datas);
            foreach (XmlElement d in doc.GetElementsByTagName("Data"))
            {
                string table, col;
                using (IESRecordset rs = m_oDba.ExecQuery("select d.RealName,d.DtName,fl.RealName as ColReal,fl.FldName from ES_Rtf f join ES_Rtt r on r.RttId=f.RttId join ES_Dt d on d.DtId=r.DtId join ES_DtFld fl on fl.FldId=f.FldId where f.RtfId=?",
                    ESUserRepo.Pars("RtfId", ESDataTypes.ESDtInt4, Convert.ToInt32(d.GetAttribute("Id")))))
                {
                    if (rs.eof) continue;
                    table = rs.get_fieldsText("RealName") == "" ? rs.get_fieldsText("DtName") : rs.get_fieldsText("RealName");
                    col = rs.get_fieldsText("ColReal") == "" ? rs.get_fieldsText("FldName") : rs.get_fieldsText("ColReal");
                }
                foreach (string rcId in rcIds)
                    if (!_Exec("update [" + table + "] set [" + col + "]=? where RcId=?", ESUserRepo.Pars("v", ESDataTypes.ESDtString, d.GetAttribute("v"), "RcId", ESDataTypes.ESDtString, rcId))) return false;
            }
            DateTime now = DateTime.Now;
            int me = m_oConnState.loginInfo.userId;
            for (int i = 0; i < wiIds.Length; i++)
            {
                int tId, pId;
                using (IESRecordset rs = m_oDba.ExecQuery("select TId,PId from ES_WorkItem where WiId=? and State1<2", P("WiId", wiIds[i])))
                {
                    if (rs.eof) continue;
                    tId = rs.get_fieldsInt("TId"); pId = rs.get_fieldsInt("PId");
                }
                int next = string.IsNullOrEmpty(nextWfts) ? NextTask(rtId, tId, rcIds[i], "") : int.Parse(nextWfts.Split(',')[0]);
                if (!_Exec("update ES_WorkItem set State1=2,DoneBy=?,DoneTime=? where WiId=?", ESUserRepo.Pars("DoneBy", ESDataTypes.ESDtInt4, me, "DoneTime", ESDataTypes.esDateTime, now, "WiId", ESDataTypes.ESDtString, wiIds[i]))) return false;
                if (next > 0 && !NewWorkItem(rtId, pId, next, rcIds[i], 0, me, 0, now)) return false;
            }
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }
}
