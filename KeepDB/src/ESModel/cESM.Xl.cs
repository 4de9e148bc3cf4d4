using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml;
using CLDBCommon;

/// <summary>What opening a record gives the add-in: its workbook copy, its template and work item.</summary>
public class cOpenResult
{
    public string fileName = "", rtId = "", kk = "", wftName = "", piId = "", lockFlds = "", hideFlds = "", changedFlds = "";
    public bool withFile, wiIsTempSaved, logoutAfterCommit, saveRetData, taskReadOnly, nfsErr, locked;
    public int wftId, isFirst;
    public DateTime openTime;
}

/// <summary>The outcome of saving or returning a work item.</summary>
public class cSaveResult
{
    public string nextWiIds = "", nextWiUsers = "", msg = "";
    /// <summary>Records that must be saved again after a work item went back (comma-separated).</summary>
    public string ReSaveRcIds = "";
}

/// <summary>The session's side of the add-in's forms and templates: workbook copies, check-out, records.</summary>
public partial class cESM
{
    /// <summary>The database the add-in reads templates from: the application's.</summary>
    public string localConn { get { return m_oConnState.db; } }

    private static cESParams P(string name, object v) { return ESUserRepo.Pars(name, v is int ? ESDataTypes.ESDtInt4 : ESDataTypes.ESDtString, v); }

    /// <summary>Writes template rtId's workbook into the session folder kk; its path, or null and the error.</summary>
    private string CopyTmpFile(string rtId, string kk)
    {
        using (IESRecordset rs = m_oDba.ExecQuery("select t.TmpFile,o.Name from ES_Tmp t join ES_Obj o on o.ObjId=t.ObjId where t.RtId=?", P("RtId", rtId)))
        {
            if (rs.eof) { SetErr("模板不存在: " + rtId); return null; }
            byte[] b = rs.get_fields("TmpFile") as byte[];
            if (b == null || b.Length == 0) { SetErr("模板没有工作簿: " + rs.get_fieldsText("Name")); return null; }
            string file = Path.Combine(DBHelper.GetKKWkDir(m_oConnState, kk), rs.get_fieldsText("Name") + ".xlsx");
            File.WriteAllBytes(file, b);
            return file;
        }
    }

    /// <summary>
    /// A new record of template rtId: a copy of its workbook in a new session folder kk (fileName)
    /// and a new record id; of a template with a workflow it starts at the first task (wftId, wftName
    /// of workflow piId), its work item wiId waiting for the user, as an imported record's does
    /// (InitDataCases), and saving the form commits it; the item is its flow's first (IsFirst 2, as the add-in and
    /// the workbench read it), which a save for now keeps. False and the error when the template has no workbook.
    /// </summary>
    public bool CaseNew(string rtId, ref string fileName, ref string rcId, ref string wiId, ref string piId, ref int wftId, ref string wftName,
                        ref string kk, ref string lockFlds, ref string hideFlds, ref string linkKkName, ref bool needAdjust, int mode, string fromRcId, bool other)
    {
        try
        {
            kk = Guid.NewGuid().ToString("N");
            fileName = CopyTmpFile(rtId, kk);
            if (fileName == null) return false;
            rcId = DBHelper.GetSysId_s(m_oConnState, CESEnum_SysId.SysIdRcId);
            using (IESRecordset rs = m_oDba.ExecQuery("select PId,TId,TName from ES_wfTask where RtId=? and TType<>12 order by TId", P("RtId", rtId)))
            {
                if (rs.eof) return true;
                piId = rs.get_fieldsText("PId"); wftId = rs.get_fieldsInt("TId"); wftName = rs.get_fieldsText("TName");
            }
            int me = m_oConnState.loginInfo.userId;
            wiId = DBHelper.GetSysId_s(m_oConnState, CESEnum_SysId.SysIdWiId);
            if (!NewWorkItem(rtId, int.Parse(piId), wftId, rcId, me, me, 0, DateTime.Now, wiId, true)) return false;
            m_kkWi[kk] = new[] { rtId, wiId, rcId };
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>Opens record rcId (with work item wiId: its task, and whether it was saved for now) in a copy of its template's workbook in a new session folder, checked out by this session when not read-only (MarkOpen), locked when checked out or locked (LockState); false and the error when there is no such record or another session has it.</summary>
    public bool CaseOpen(cOpenResult r, string rcId, bool isReadonly, string wiId, bool noCheckAuth, bool noError, bool getFile, string localPath,
                         bool b1, bool b2, ref bool enableShareDoc, bool forExport)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select RtId,CheckOutBy,LockState from ES_RepCase where RcId=?", P("RcId", rcId)))
            {
                if (rs.eof) { SetErr("表单不存在: " + rcId); return false; }
                r.rtId = rs.get_fieldsText("RtId");
                r.locked = rs.get_fieldsText("CheckOutBy") != "" || rs.get_fieldsInt("LockState") != 0;
            }
            if (!isReadonly && !MarkOpen(rcId, wiId, false, false)) return false;
            if (!string.IsNullOrEmpty(wiId))
                using (IESRecordset w = m_oDba.ExecQuery("select w.TId,w.IsFirst,w.State1,t.TName from ES_WorkItem w join ES_wfTask t on t.TId=w.TId where w.WiId=?", P("WiId", wiId)))
                    if (!w.eof) { r.wftId = w.get_fieldsInt("TId"); r.isFirst = w.get_fieldsInt("IsFirst"); r.wftName = w.get_fieldsText("TName"); r.wiIsTempSaved = w.get_fieldsInt("State1") == 1; }
            r.kk = Guid.NewGuid().ToString("N");
            if (!string.IsNullOrEmpty(wiId)) m_kkWi[r.kk] = new[] { r.rtId, wiId, rcId };
            r.fileName = CopyTmpFile(r.rtId, r.kk);
            r.openTime = DateTime.Now;
            // The record's pictures and linked files go into the form's folder (withFile); where one cannot be had (nfsErr), the
            // record opens again read-only without them (b2).
            if (r.fileName != null && !b2)
                try { r.withFile = PicsToKK(r.rtId, rcId, DBHelper.GetKKWkDir(m_oConnState, r.kk)); }
                catch (Exception ex) { r.nfsErr = true; SetErr(ex); return false; }
            return r.fileName != null;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>The template of record rcId, with its options.</summary>
    public cTmp GetTmpFromLocalWithRefreshTmp(string rcId)
    {
        using (IESRecordset rs = m_oDba.ExecQuery("select RtId from ES_RepCase where RcId=?", P("RcId", rcId)))
        {
            cTmpRepo repo = new cTmpRepo();
            repo.Connect(m_oConnState);
            return rs.eof ? new cTmp() : repo.GetOne(rs.get_fieldsText("RtId"), CESEnum_KeyName.esByRt, false) ?? new cTmp();
        }
    }

    /// <summary>Marks record rcId as being edited by this session (not for reading only); false when another session has it.</summary>
    public bool MarkOpen(string rcId, string wiId, bool readOnly, bool ifReadOnly)
    {
        if (readOnly) return true;
        string by = "";
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select CheckOutBy from ES_RepCase where RcId=?", P("RcId", rcId)))
                if (!rs.eof) by = rs.get_fieldsText("CheckOutBy");
        }
        catch (Exception ex) { SetErr(ex); return false; }
        if (by != "" && by != m_oConnState.loginInfo.sesId) { SetErr("表单正被编辑: " + rcId); return false; }
        return _Exec("update ES_RepCase set CheckOutBy=? where RcId=?", ESUserRepo.Pars("CheckOutBy", ESDataTypes.ESDtString, m_oConnState.loginInfo.sesId, "RcId", ESDataTypes.ESDtString, rcId));
    }

    /// <summary>Whether this session (sesId) may save record rcId: true, with withEditPriv, unless another session has it.</summary>
    public bool CheckoutState(string rcId, string wiId, string sesId, ref bool withEditPriv)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select CheckOutBy from ES_RepCase where RcId=?", P("RcId", rcId)))
                withEditPriv = rs.eof || rs.get_fieldsText("CheckOutBy") == "" || rs.get_fieldsText("CheckOutBy") == sesId;
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>
    /// Takes record rcId for this session after a save (the time it was opened is kept by the caller), and its work item
    /// wiId, still waiting after a save for now (暂存), as in progress (在办, State1 1): CaseOpen says it was saved for now.
    /// </summary>
    public bool CheckOut(DateTime openTime, bool enableShareDoc, string rcId, string wiId, ref bool useShareDoc)
    {
        return MarkOpen(rcId, wiId, false, false) && _Exec("update ES_WorkItem set State1=1 where WiId=? and State1=0", P("WiId", wiId ?? ""));
    }

    /// <summary>Frees record rcId when its form closes; a new record's work item (CaseNew) goes when the record was never saved.</summary>
    public bool CheckIn(string rcId, string wiId, bool b1, bool b2)
    {
        return _Exec("update ES_RepCase set CheckOutBy='' where RcId=? and CheckOutBy=?", ESUserRepo.Pars("RcId", ESDataTypes.ESDtString, rcId, "CheckOutBy", ESDataTypes.ESDtString, m_oConnState.loginInfo.sesId))
            && _Exec("delete from ES_WorkItem where WiId=? and RcId=? and not exists (select 1 from ES_RepCase where RcId=?)",
                ESUserRepo.Pars("WiId", ESDataTypes.ESDtString, wiId ?? "", "RcId", ESDataTypes.ESDtString, rcId, "RcId2", ESDataTypes.ESDtString, rcId));
    }

    /// <summary>The work item each form (by its session folder kk) was opened for: template, item, record.</summary>
    private readonly System.Collections.Generic.Dictionary<string, string[]> m_kkWi = new System.Collections.Generic.Dictionary<string, string[]>();

    /// <summary>
    /// Commits the work item the saved form of session folder kk was opened (or made, CaseNew) for, as the workbench
    /// does it (BatchDealWi: done, and an item waits at the next task: that of nextWiUsers, the "TId,TName" CheckNextWfts
    /// gave and the save kept, else the one its routes lead to); a form opened for none has nothing due.
    /// </summary>
    public bool CaseSaveCommitOutside(string nextWiUsers, string kk)
    {
        string[] w;
        return !m_kkWi.TryGetValue(kk ?? "", out w) || BatchDealWi(w[0], new[] { w[1] }, new[] { w[2] }, "", nextWiUsers);
    }

    /// <summary>
    /// Saves the template workbook fileName as template rtId's (ES_Tmp.TmpFile) with its sheets
    /// (shXml: &lt;bk&gt;&lt;sh i n/&gt;); msg stays empty.
    /// </summary>
    public bool TmpSave(ref string msg, string rtId, string fileName, string shXml, string dtSheet, string fldRng, int fileFormat)
    {
        try
        {
            cTmpRepo repo = new cTmpRepo();
            repo.Connect(m_oConnState);
            if (!repo.SaveFile(rtId, fileName, "", fileFormat)) { SetErr(repo.ErrDescription); return false; }
            return TmpInitSheetInfo(rtId, shXml);
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>Keeps template rtId's sheets (ES_TmpSheet) from shXml (&lt;bk&gt;&lt;sh i="index" n="name"/&gt;).</summary>
    public bool TmpInitSheetInfo(string rtId, string shXml)
    {
        if (string.IsNullOrEmpty(shXml)) return true;
        XmlDocument doc = new XmlDocument();
        doc.LoadXml(shXml);
        if (!_Exec("delete from ES_TmpSheet where RtId=?", P("RtId", rtId))) return false;
        foreach (XmlElement e in doc.SelectNodes("//sh"))
            if (!_Exec("insert into ES_TmpSheet (RtId,SheetId,SheetName) values (?,?,?)", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId,
                "SheetId", ESDataTypes.ESDtInt4, int.Parse(e.GetAttribute("i")), "SheetName", ESDataTypes.ESDtString, e.GetAttribute("n")))) return false;
        return true;
    }

    /// <summary>The template's tables are read again by the books when needed; nothing is cached here.</summary>
    public bool refreshTmpTable(string rtId, bool oneTable) { return true; }

    /// <summary>Whether user userId may fill template rtId (ES_v_TmpAcl: the user, a role of his or everyone).</summary>
    public bool GetTmpAcl_withUser(string rtId, int userId, object acl)
    {
        using (IESRecordset rs = m_oDba.ExecQuery("select 1 from ES_v_TmpAcl where RtId=? and UserId in (0,?) and CanFill=1",
            ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId, "UserId", ESDataTypes.ESDtInt4, userId)))
            return !rs.eof;
    }

    /// <summary>What user userId used last of the type (ES_URecent): the ids, newest first, comma-separated.</summary>
    public string GetURecent(int userId, Enum_URecType type)
    {
        var ids = new System.Collections.Generic.List<string>();
        using (IESRecordset rs = m_oDba.ExecQuery("select ObjId from ES_URecent where UserId=? and RecType=? order by UseTime desc",
            ESUserRepo.Pars("UserId", ESDataTypes.ESDtInt4, userId, "RecType", ESDataTypes.ESDtInt4, (int)type)))
            for (; !rs.eof; rs.MoveNext()) ids.Add(rs.get_fieldsText(0));
        return string.Join(",", ids);
    }

    /// <summary>Notes that user userId used template rtId (ES_URecent), keeping the newest max of the type.</summary>
    public bool SaveURecent(int userId, Enum_URecType type, string rtId, int max = 10)
    {
        cESParams k = ESUserRepo.Pars("UserId", ESDataTypes.ESDtInt4, userId, "RecType", ESDataTypes.ESDtInt4, (int)type, "ObjId", ESDataTypes.ESDtString, rtId);
        if (!_Exec("delete from ES_URecent where UserId=? and RecType=? and ObjId=?", k)) return false;
        string name = "";
        using (IESRecordset rs = m_oDba.ExecQuery("select o.Name from ES_Tmp t join ES_Obj o on o.ObjId=t.ObjId where t.RtId=?", P("RtId", rtId)))
            if (!rs.eof) name = rs.get_fieldsText("Name");
        return _Exec("insert into ES_URecent (UserId,RecType,ObjId,ObjName,UseTime) values (?,?,?,?,?)", ESUserRepo.Pars("UserId", ESDataTypes.ESDtInt4, userId,
            "RecType", ESDataTypes.ESDtInt4, (int)type, "ObjId", ESDataTypes.ESDtString, rtId, "ObjName", ESDataTypes.ESDtString, name, "UseTime", ESDataTypes.esDateTime, DateTime.Now));
    }
}

/// <summary>The add-in's workflow steps and database calls of the session.</summary>
public partial class cESM
{
    private object Scalar(string sql, cESParams ps)
    {
        using (IESRecordset rs = m_oDba.ExecQuery(sql, ps)) return rs.eof ? null : rs.get_fields(0);
    }

    /// <summary>The task that follows task wftId of template rtId for the form kk (NextTask): "TId,TName"; "" at the last.</summary>
    public bool CheckNextWfts(string kk, string rtId, string rcId, object piId, int wftId, ref string nextWfts)
    {
        try
        {
            nextWfts = "";
            int next = NextTask(rtId, wftId, rcId, kk);
            if (next > 0) nextWfts = next + "," + Convert.ToString(Scalar("select TName from ES_wfTask where TId=?", P("TId", next)));
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>
    /// The task record rcId of template rtId goes to after task tId (0: none): where the first route from tId (ES_wfLink,
    /// in the order made) whose condition holds leads, by task order only where tId has no route; an in-point
    /// (TType 12) is no task to land on, the flow goes on from it. A condition names the form's fields as the
    /// expression editor writes them, table.field, and holds as a rule's condition does (cRuleAgent)
    /// on the form's values in its local tables by kk (XlCaseBook.FldNextWftActorToLocalDB), or without kk on the
    /// record's stored values. Throws when a condition can't be evaluated.
    /// </summary>
    private int NextTask(string rtId, int tId, string rcId, string kk)
    {
        cRuleAgent agent = null;
        ESRtTables rtts = null;
        for (int hops = 0; hops < 100; hops++)
        {
            List<KeyValuePair<int, string>> routes = new List<KeyValuePair<int, string>>();
            using (IESRecordset rs = m_oDba.ExecQuery("select TIdTo,Cond from ES_wfLink where TIdFrom=? order by LinkId", P("TId", tId)))
                for (; !rs.eof; rs.MoveNext()) routes.Add(new KeyValuePair<int, string>(rs.get_fieldsInt("TIdTo"), rs.get_fieldsText("Cond")));
            int next = 0;
            if (routes.Count == 0)
                next = Convert.ToInt32(Scalar("select coalesce(min(TId),0) from ES_wfTask where RtId=? and TId>? and TType<>12",
                    ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId, "TId", ESDataTypes.ESDtInt4, tId)));
            foreach (KeyValuePair<int, string> r in routes)
            {
                if (r.Value.Trim() != "")
                {
                    if (agent == null)
                    {
                        ESRtTableRepo repo = new ESRtTableRepo();
                        repo.Connect(m_oConnState);
                        if ((rtts = repo.GetRtTablesOnRt(rtId, true)) == null) throw new ESDBException(repo.ErrDescription);
                        if (string.IsNullOrEmpty(kk) && !RecordToLocal(rtId, rtts, rcId, kk = "rc" + rcId)) throw new ESDBException(ErrDescription);
                        agent = new cRuleAgent();
                        agent.Connect(m_oConnState);
                        agent.InitForApp(rtId, m_oConnState.loginInfo.userId, rcId, kk, "", rtts, null);
                    }
                    if (!agent.AnswerIsTrue(r.Value, rtId, rcId, kk, ""))
                    {
                        if (agent.ErrNumber != 0) throw new ESDBException(agent.ErrDescription);
                        continue;
                    }
                }
                next = r.Key;
                break;
            }
            if (next == 0 || Convert.ToInt32(Scalar("select TType from ES_wfTask where TId=?", P("TId", next))) != (int)CESEnum_wfTaskType.wfTaskType_In) return next;
            tId = next;
        }
        return 0;
    }

    /// <summary>
    /// Record rcId's stored values in template rtId's local tables (RefreshTmp) under key kk, as a form's values wait there for its
    /// formulas: a table by row or by column a row each of the record's rows, in their order, numbered in ExcelServerRn.
    /// </summary>
    private bool RecordToLocal(string rtId, ESRtTables rtts, string rcId, string kk)
    {
        if (!RefreshTmp(rtId)) return false;
        foreach (ESRtTable t in rtts)
        {
            if (t.Style == 4) continue;
            if (!_Exec("delete from T" + t.Id + " where kk=?", P("kk", kk))) return false;
            using (IESRecordset rs = m_oDba.ExecQuery("select * from [" + (t.RealName == "" ? t.Name : t.RealName) + "] where RcId=?" + (t.Style == 1 ? "" : " order by ExcelServerRn"), P("RcId", rcId)))
                for (int rn = 1; !rs.eof; rs.MoveNext(), rn++)
                {
                    string cols = "kk,ExcelServerRn", qs = "?,?";
                    cESParams ps = ESUserRepo.Pars("kk", ESDataTypes.ESDtString, kk, "ExcelServerRn", ESDataTypes.ESDtInt4, rn);
                    foreach (ESRtField f in t.Fields)
                    {
                        object v = rs.get_fields(f.Name);
                        cols += ",F" + f.Id; qs += ",?";
                        ps.SetValue(-1, "F" + f.Id, v, v is DateTime ? ESDataTypes.esDateTime : v is string || v == null ? ESDataTypes.ESDtString : ESDataTypes.ESDtDouble, v == null);
                    }
                    if (!_Exec("insert into T" + t.Id + " (" + cols + ") values (" + qs + ")", ps)) return false;
                }
        }
        return true;
    }

    /// <summary>
    /// Sends work item wiId back: it is done, and a new item waits at the task before its own
    /// (ES_wfTask order) for the user who sent it; false when it stands at the first task.
    /// </summary>
    public bool BackWorkItem(string wiId, ref string reSaveRcIds, string rcId, string rtId, string kk, string desc, cSaveResult result)
    {
        try
        {
            int tId, pId, sender;
            using (IESRecordset rs = m_oDba.ExecQuery("select TId,PId,Sender from ES_WorkItem where WiId=?", P("WiId", wiId)))
            {
                if (rs.eof) { SetErr("工作项不存在: " + wiId); return false; }
                tId = rs.get_fieldsInt("TId"); pId = rs.get_fieldsInt("PId"); sender = rs.get_fieldsInt("Sender");
            }
            object prev = Scalar("select max(TId) from ES_wfTask where RtId=? and TId<?", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId, "TId", ESDataTypes.ESDtInt4, tId));
            if (prev == null || prev is DBNull) { SetErr("工作项不能退回: " + wiId); return false; }
            result.nextWiIds = DBHelper.GetSysId_s(m_oConnState, CESEnum_SysId.SysIdWiId);
            return _Exec("update ES_WorkItem set State1=2,DoneBy=?,DoneTime=? where WiId=?", ESUserRepo.Pars("DoneBy", ESDataTypes.ESDtInt4, m_oConnState.loginInfo.userId,
                    "DoneTime", ESDataTypes.esDateTime, DateTime.Now, "WiId", ESDataTypes.ESDtString, wiId))
                && _Exec("insert into ES_WorkItem (WiId,RtId,PId,TId,RcId,UserId,Sender,State1,CreTime) values (?,?,?,?,?,?,?,0,?)", ESUserRepo.Pars("WiId", ESDataTypes.ESDtString, result.nextWiIds,
                    "RtId", ESDataTypes.ESDtString, rtId, "PId", ESDataTypes.ESDtInt4, pId, "TId", ESDataTypes.ESDtInt4, Convert.ToInt32(prev), "RcId", ESDataTypes.ESDtString, rcId,
                    "UserId", ESDataTypes.ESDtInt4, sender, "Sender", ESDataTypes.ESDtInt4, m_oConnState.loginInfo.userId, "CreTime", ESDataTypes.esDateTime, DateTime.Now));
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>Takes back the commit of work item wiId while its record's next items still wait: they go, and it waits again.</summary>
    public bool Undo(string wiId, ref string nextWiId, ref string nextWiId2, cSaveResult result, bool b, object other)
    {
        object rc = Scalar("select RcId from ES_WorkItem where WiId=? and State1=2", P("WiId", wiId));
        if (rc == null) { SetErr("工作项未提交: " + wiId); return false; }
        cESParams later = ESUserRepo.Pars("RcId", ESDataTypes.ESDtString, Convert.ToString(rc), "WiId", ESDataTypes.ESDtString, wiId);
        if (Convert.ToInt32(Scalar("select count(*) from ES_WorkItem where RcId=? and WiId<>? and State1<>0 and CreTime>=(select DoneTime from ES_WorkItem x where x.WiId='" + wiId.Replace("'", "''") + "')", later)) > 0)
        { SetErr("下一环节已处理，不能撤回"); return false; }
        nextWiId = wiId;
        return _Exec("delete from ES_WorkItem where RcId=? and WiId<>? and State1=0", later)
            && _Exec("update ES_WorkItem set State1=0,DoneBy=0,DoneTime=null where WiId=?", P("WiId", wiId));
    }

    /// <summary>Takes the workflow off template rtId: its tasks and their fields.</summary>
    public bool RemoveWf(string rtId)
    {
        cESParams p = P("RtId", rtId);
        return _Exec("delete from ES_wfTaskFld where RtId=?", p) && _Exec("delete from ES_wfTask where RtId=?", p) && _Exec("delete from ES_Workflow where RtId=?", p);
    }

    /// <summary>The user's name, login and department, as a file's properties (watermark, export).</summary>
    public bool getUserInfo(System.Collections.Generic.Dictionary<string, object> info, int userId, bool withDept = true)
    {
        using (IESRecordset rs = m_oDba.ExecQuery("select UserName,UserLogin,DeptId from ES_User where UserId=?", ESUserRepo.Pars("UserId", ESDataTypes.ESDtInt4, userId)))
        {
            if (rs.eof) return false;
            info["UserName"] = rs.get_fieldsText("UserName");
            info["UserLogin"] = rs.get_fieldsText("UserLogin");
            if (withDept) info["DeptId"] = rs.get_fieldsInt("DeptId");
        }
        return true;
    }

    /// <summary>Runs stored procedure name with args; execType 1 returns its rows in rs. An output parameter's value comes back in its item of args.</summary>
    public bool ExecProcedure(string name, int execType, ref IESRecordset rs, object[] args)
    {
        return Call("call " + name, execType == 1, ref rs, args);
    }

    /// <summary>The rows of database function name with args.</summary>
    public bool getByDBFunction(string name, ref IESRecordset rs, object[] args)
    {
        return Call("select " + name, true, ref rs, args);
    }

    private bool Call(string head, bool rows, ref IESRecordset rs, object[] args)
    {
        try
        {
            cESParams ps = new cESParams();
            string q = "";
            int n = args == null ? 0 : args.Length;
            while (n > 0 && args[n - 1] == null) n--; // a macro's arguments it left out (Optional ... = Nothing)
            for (int i = 0; i < n; i++)
            {
                ps.SetValue(-1, "p" + i, args[i], args[i] is int ? ESDataTypes.ESDtInt4 : ESDataTypes.ESDtString, args[i] == null);
                q += (i == 0 ? "?" : ",?");
            }
            string sql = head + "(" + q + ")";
            if (rows) rs = m_oDba.ExecQuery(sql, ps); else m_oDba.ExecSql(ref sql, ps);
            for (int i = 0; i < n; i++) args[i] = ps.get_Value(0, i);
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>The file store's system account password: the setting ES_NFS_PASSWORD ("" when unset).</summary>
    public string GetSysPwd() { return Environment.GetEnvironmentVariable("ES_NFS_PASSWORD") ?? ""; }

    /// <summary>
    /// The record a link field opens: sql (the link's query, [RcId] for this record) gives the record
    /// id back in sql; show tells whether one was found.
    /// </summary>
    public bool GetLinkCaseRcId(ref string sql, object props, int idx, string linkRtId, ref string linkPara, ref bool show, ref string boxName,
                                int fldId, bool locked, int editMode)
    {
        try
        {
            if (string.IsNullOrEmpty(sql)) { show = false; return true; }
            object v = Scalar(sql, null);
            show = v != null;
            sql = Convert.ToString(v);
            linkPara = sql;
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }
}
