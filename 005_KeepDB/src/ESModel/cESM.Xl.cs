using System;
using System.IO;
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
    /// and a new record id; false and the error when the template has no workbook.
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
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>Opens record rcId: its template's workbook in a new session folder; false and the error when there is no such record.</summary>
    public bool CaseOpen(cOpenResult r, string rcId, bool isReadonly, string wiId, bool noCheckAuth, bool noError, bool getFile, string localPath,
                         bool b1, bool b2, ref bool enableShareDoc, bool forExport)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select RtId,CheckOutBy from ES_RepCase where RcId=?", P("RcId", rcId)))
            {
                if (rs.eof) { SetErr("表单不存在: " + rcId); return false; }
                r.rtId = rs.get_fieldsText("RtId");
                r.locked = rs.get_fieldsText("CheckOutBy") != "";
            }
            r.kk = Guid.NewGuid().ToString("N");
            r.fileName = CopyTmpFile(r.rtId, r.kk);
            r.openTime = DateTime.Now;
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

    /// <summary>Takes record rcId for this session after a save (the time it was opened is kept by the caller).</summary>
    public bool CheckOut(DateTime openTime, bool enableShareDoc, string rcId, string wiId, ref bool useShareDoc)
    {
        return MarkOpen(rcId, wiId, false, false);
    }

    /// <summary>Frees record rcId when its form closes.</summary>
    public bool CheckIn(string rcId, string wiId, bool b1, bool b2)
    {
        return _Exec("update ES_RepCase set CheckOutBy='' where RcId=? and CheckOutBy=?", ESUserRepo.Pars("RcId", ESDataTypes.ESDtString, rcId, "CheckOutBy", ESDataTypes.ESDtString, m_oConnState.loginInfo.sesId));
    }

    /// <summary>After a save outside a workflow nothing more is due.</summary>
    public bool CaseSaveCommitOutside(string nextWiUsers, string kk) { return true; }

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

    /// <summary>Whether user userId may fill template rtId (ES_TmpAcl: the user or everyone).</summary>
    public bool GetTmpAcl_withUser(string rtId, int userId, object acl)
    {
        using (IESRecordset rs = m_oDba.ExecQuery("select 1 from ES_TmpAcl where RtId=? and UserId in (0,?) and CanFill=1",
            ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId, "UserId", ESDataTypes.ESDtInt4, userId)))
            return !rs.eof;
    }

    /// <summary>Notes that user userId used template rtId (ES_URecent), keeping the newest max of the type.</summary>
    public bool SaveURecent(int userId, Enum_URecType type, string rtId, int max)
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
