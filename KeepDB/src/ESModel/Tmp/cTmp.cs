using System;
using System.Collections.Generic;
using System.IO;
using CLDBCommon;

/// <summary>The template's options (ES_TmpProp rows, one a name).</summary>
public partial class cTmpProp
{
    public bool RuleCycle;
    public int ExportFileType;
    public bool CanDownload;
    public bool UseWfPrintRead;
    public bool WebFillable;
    public bool WebFormCenter;
    // What the add-in does with a form of the template: saving, closing, pasting, protection, printing.
    public bool CloseAfterSave;
    public bool EnableShareDoc;
    public bool ForbiddenCopyNew;
    public bool LocalUnprotect;
    public bool LockFormula;
    public bool NoPaste;
    public bool NoPromptAfterSave;
    public bool NoSaveNoPrint;
    public bool PasteKeepFormula;
    public bool PasteVOnly;
    public bool PopWinOnSave;
    public bool PromptNext;
    public bool PromptNextSilent;
    public bool QryClosePromptSave;
    public bool QrySaveLocal;
    public bool LockSyncData;
    public CESEnum_PromptPrint PromptPrint;
    public CESEnum_ProtectType ProtectType;
}

/// <summary>Whether saving a form asks to print it, prints it at once, or neither.</summary>
public enum CESEnum_PromptPrint { NonePrompt = 0, Prompt = 1, AutoPrint = 2 }

/// <summary>How a template's forms are protected: not at all, or their sheets (cells outside fields locked).</summary>
public enum CESEnum_ProtectType { None = 0, NotProtected = 0, Sheet = 1 }

/// <summary>A sheet of a template's workbook (ES_TmpSheet).</summary>
public class cTmpSheet
{
    public int SheetId;
    public string SheetName = "";
    public int Id { get { return SheetId; } }
    public string Name { get { return SheetName; } }
}

/// <summary>A template (ES_Tmp with its ES_Obj row).</summary>
public partial class cTmp
{
    public int ObjId;
    public string RtId = "";
    public string Name = "";
    public string RtNo = "";
    public int ClassId;
    public string ClassName = "";
    public string ClassFullName = "";
    /// <summary>".id.id." of its class (cBO.ClassPath).</summary>
    public string Path = "";
    /// <summary>The users who design the template ("id,id"; cTmpRepo.GetDesigners).</summary>
    public string DesignerIds = "";
    public int FileFormat;
    public int Ver;
    public string CheckOutBy = "";
    public bool MbEnable;
    public cTmpProp Prop = new cTmpProp();
    public List<cTmpSheet> Sheets = new List<cTmpSheet>();
    public string RtName { get { return Name; } }
    public bool CheckOuted { get { return CheckOutBy != ""; } }
}

public class cTmps : List<cTmp>
{
    public cTmp ItemById(string rtId) { return Find(t => t.RtId == rtId); }
    /// <summary>The template rtId: callers look templates up by id (tmps(rtId), tmps.Item(rtId)); an Integer: by place.</summary>
    public cTmp this[string rtId] { get { return ItemById(rtId); } }
}

/// <summary>The templates (ES_Tmp, ES_Obj type 1, ES_TmpProp, ES_TmpSheet, ES_TmpAcl).</summary>
public partial class cTmpRepo : ESListRepoBase
{
    private const string cstSel = "select o.ObjId,t.RtId,o.Name,t.TmpNo as RtNo,o.ClassId,t.FileFormat,t.Ver,t.CheckOutBy,t.MbEnable from ES_Tmp t join ES_Obj o on o.ObjId=t.ObjId where o.ObjType=1";

    private cTmps _Tmps(string where, cESParams ps)
    {
        cTmps l = _List<cTmps, cTmp>(cstSel + where + " order by o.OrdNum,o.ObjId", ps);
        if (l == null) return null;
        ESTmpClassRepo cr = new ESTmpClassRepo();
        cr.dba = m_oDba;
        ESTmpClasss cs = cr.GetAll(0);
        if (cs == null) { SetErr(cr.ErrDescription); return null; }
        foreach (cTmp t in l)
        {
            t.Path = cs.PathOf(t.ClassId);
            ESTmpClass c = cs.ItemById(t.ClassId);
            t.ClassFullName = c == null ? "" : c.FullName;
            t.ClassName = c == null ? "" : c.ClassName;
        }
        return l;
    }

    /// <summary>The templates named in names ("a,b"; empty: all), of class classId (0: any).</summary>
    public cTmps GetAll(string names, int classId)
    {
        return GetAll(names, classId, "", false);
    }

    public cTmps GetAll(string names, int classId, string rtIds, bool withWorkflow)
    {
        cESParams ps = new cESParams();
        string w = "";
        if (!string.IsNullOrEmpty(names)) w += " and o.Name in (" + cBORepo.InList(names, ps, ESDataTypes.ESDtString) + ")";
        if (!string.IsNullOrEmpty(rtIds)) w += " and t.RtId in (" + cBORepo.InList(rtIds, ps, ESDataTypes.ESDtString) + ")";
        if (withWorkflow) w += " and exists (select 1 from ES_wfTask k where k.RtId=t.RtId)";
        cTmps l = _Tmps(w, ps);
        if (l != null && classId > 0) l.RemoveAll(t => !t.Path.Contains("." + classId + "."));
        return l;
    }

    /// <summary>The templates the user (or the one he works for, agentId) may fill (ES_v_TmpAcl: his own, his roles', 0 for everyone).</summary>
    public cTmps GetAll(int userId, int agentId, bool canFill, bool withWorkflow)
    {
        string w = " and exists (select 1 from ES_v_TmpAcl a where a.RtId=t.RtId and a.UserId in (0,?,?)" + (canFill ? " and a.CanFill=1" : "") + ")";
        if (withWorkflow) w += " and exists (select 1 from ES_wfTask k where k.RtId=t.RtId)";
        return _Tmps(w, ESUserRepo.Pars("UserId", ESDataTypes.ESDtInt4, userId, "AgentId", ESDataTypes.ESDtInt4, agentId));
    }

    public cTmps GetAll_WithWorkflow() { return GetAll("", 0, "", true); }

    /// <summary>The templates that have records the user created.</summary>
    public cTmps GetAll_HasData(object userId)
    {
        return _Tmps(" and exists (select 1 from ES_RepCase c where c.RtId=t.RtId and c.CreUid=?)", ESUserRepo.Pars("CreUid", ESDataTypes.ESDtInt4, Convert.ToInt32(userId)));
    }

    /// <summary>The templates a designer made (designerId 0: all).</summary>
    public cTmps GetAllForDesigner(int designerId, bool dgn, bool qry, bool rewrite, bool map, bool simple, bool withWorkflow)
    {
        cTmps l = GetAll("", 0, "", withWorkflow);
        if (l != null && designerId > 0)
        {
            cBORepo br = new cBORepo();
            br.dba = m_oDba;
            cBOs mine = br.GetAll(new CESType_FilterObj { ObjTypes = "1", UserId = designerId });
            if (mine == null) { SetErr(br.ErrDescription); return null; }
            l.RemoveAll(t => mine.ItemById(t.ObjId) == null);
        }
        return l;
    }

    /// <summary>The template by RtId (by ObjId with esByObjId).</summary>
    public cTmp GetOne(object key, CESEnum_KeyName keyName, bool getFile, bool getAcl = false)
    {
        bool byObj = keyName == CESEnum_KeyName.esByObjId;
        cTmps l = _Tmps(byObj ? " and o.ObjId=?" : " and t.RtId=?", byObj ? ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, Convert.ToInt32(key)) : ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, Convert.ToString(key)));
        if (l == null) return null;
        if (l.Count == 0) { SetErr("模板不存在", CESEnum_ErrType.Customed); return null; }
        cTmp t = l[0];
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select PropName,PropValue from ES_TmpProp where RtId=?", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, t.RtId)))
                for (; !rs.eof; rs.MoveNext()) ESModelRow.SetByName(t.Prop, rs.get_fieldsText("PropName"), rs.get_fieldsText("PropValue"));
        }
        catch (Exception ex) { SetErr(ex); return null; }
        t.Sheets = _List<List<cTmpSheet>, cTmpSheet>("select SheetId,SheetName from ES_TmpSheet where RtId=? order by SheetId", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, t.RtId));
        return t.Sheets == null ? null : t;
    }

    /// <summary>Writes name, number, class, MbEnable and the options of a template.</summary>
    public bool UpdateProp(cTmp tmp, bool updAcl, bool updDesigner, bool updProp = true, bool updMbEnable = false)
    {
        if (!_Exec("update ES_Obj set Name=?,ClassId=? where ObjId=(select ObjId from ES_Tmp where RtId=?)", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, tmp.Name, "ClassId", ESDataTypes.ESDtInt4, tmp.ClassId, "RtId", ESDataTypes.ESDtString, tmp.RtId))) return false;
        if (updMbEnable && !_Exec("update ES_Tmp set MbEnable=? where RtId=?", ESUserRepo.Pars("MbEnable", ESDataTypes.ESDtInt4, tmp.MbEnable ? 1 : 0, "RtId", ESDataTypes.ESDtString, tmp.RtId))) return false;
        if (!updProp) return true;
        foreach (System.Reflection.FieldInfo f in typeof(cTmpProp).GetFields())
        {
            object v = f.GetValue(tmp.Prop);
            string s = v is bool ? ((bool)v ? "1" : "0") : v is Enum ? Convert.ToInt32(v).ToString() : Convert.ToString(v);
            if (!_Exec("delete from ES_TmpProp where RtId=? and PropName=?", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, tmp.RtId, "PropName", ESDataTypes.ESDtString, f.Name))
                || !_Exec("insert into ES_TmpProp (RtId,PropName,PropValue) values (?,?,?)", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, tmp.RtId, "PropName", ESDataTypes.ESDtString, f.Name, "PropValue", ESDataTypes.ESDtString, s)))
                return false;
        }
        return true;
    }

    /// <summary>noUnique/nameUnique: true when no template has this number/name; false when the lookup fails.</summary>
    public bool IsUnique(string tmpNo, string tmpName, ref bool noUnique, ref bool nameUnique)
    {
        try
        {
            noUnique = Convert.ToInt32(_Scalar("select count(*) from ES_Tmp where TmpNo=?", ESUserRepo.Pars("TmpNo", ESDataTypes.ESDtString, tmpNo))) == 0;
            nameUnique = Convert.ToInt32(_Scalar("select count(*) from ES_Obj where ObjType=1 and Name=?", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, tmpName))) == 0;
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>Stores the workbook file of a template and raises its version.</summary>
    public bool SaveFile(string rtId, string file, string other, int fileFormat)
    {
        byte[] b;
        try { b = File.ReadAllBytes(file); }
        catch (Exception ex) { SetErr(ex); return false; }
        return _Exec("update ES_Tmp set TmpFile=?,FileFormat=?,Ver=Ver+1 where RtId=?", ESUserRepo.Pars("TmpFile", ESDataTypes.esLongVarBinary, b, "FileFormat", ESDataTypes.ESDtInt4, fileFormat, "RtId", ESDataTypes.ESDtString, rtId));
    }

    public bool IncrementVer(string rtId)
    {
        return _Exec("update ES_Tmp set Ver=Ver+1 where RtId=?", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId));
    }

    /// <summary>Gives a checked-out template back (clears CheckOutBy).</summary>
    public bool CheckIn(string rtId)
    {
        return _Exec("update ES_Tmp set CheckOutBy='' where RtId=?", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId));
    }

    /// <summary>Deletes a template with its options, sheets, placed tables, rights and workflow.</summary>
    public bool Delete(string rtId)
    {
        cESParams p = ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId);
        bool intran = false;
        BeginTrans(ref intran);
        bool ok = _Exec("delete from ES_BOAci where ObjId in (select ObjId from ES_Tmp where RtId=?)", p)
            && _Exec("delete from ES_Obj where ObjType=1 and ObjId in (select ObjId from ES_Tmp where RtId=?)", p);
        foreach (string t in new[] { "ES_TmpProp", "ES_TmpSheet", "ES_Rtf", "ES_Rtt", "ES_TmpAcl", "ES_wfTask", "ES_wfTaskFld", "ES_Workflow", "ES_Tmp" })
            ok = ok && _Exec("delete from " + t + " where RtId=?", p);
        if (ok) ok = CommitTrans(ref intran);
        EndTrans(intran);
        return ok;
    }

    /// <summary>
    /// Takes template rtId for designing by this session; rtName gets its name and, with getFile, its
    /// workbook is written into workDir (fileName, fileFormat).
    /// </summary>
    public bool CheckOut(string rtId, ref string rtName, bool getFile, string workDir, ref string fileName, ref int fileFormat)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select o.Name,t.FileFormat,t.TmpFile from ES_Tmp t join ES_Obj o on o.ObjId=t.ObjId where t.RtId=?", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId)))
            {
                if (rs.eof) { SetErr("模板不存在: " + rtId); return false; }
                rtName = rs.get_fieldsText("Name");
                byte[] b = rs.get_fields("TmpFile") as byte[];
                if (getFile && b != null && b.Length > 0)
                {
                    fileName = Path.Combine(workDir, rtName + ".xlsx");
                    File.WriteAllBytes(fileName, b);
                    fileFormat = rs.get_fieldsInt("FileFormat");
                }
            }
            return _Exec("update ES_Tmp set CheckOutBy=? where RtId=?", ESUserRepo.Pars("CheckOutBy", ESDataTypes.ESDtString, m_oConnState.loginInfo.sesId ?? "", "RtId", ESDataTypes.ESDtString, rtId));
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>The template rtId (the add-in's local copy is the database's).</summary>
    public cTmp GetOne_Local(string rtId, string localConn) { return GetOne(rtId, CESEnum_KeyName.esByRt, false); }

    /// <summary>Puts the users who made and last changed template t (its ES_Obj) into t.DesignerIds.</summary>
    public bool GetDesigners(cTmp t, string name)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select o.CreUid,o.UpdUid from ES_Obj o join ES_Tmp t on t.ObjId=o.ObjId where t.RtId=?", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, t.RtId)))
                t.DesignerIds = rs.eof ? "" : rs.get_fieldsInt("CreUid") + "," + rs.get_fieldsInt("UpdUid");
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>User userId's rights on template rtId: fill (ES_v_TmpAcl: the user, a role of his or everyone), unlock (a designer of it).</summary>
    public bool GetUserAuthData_(string rtId, int userId, int other, ref string actState, cUserTmpAcl acl)
    {
        try
        {
            acl.canFill = Convert.ToInt32(_Scalar("select count(*) from ES_v_TmpAcl where RtId=? and UserId in (0,?) and CanFill=1",
                ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId, "UserId", ESDataTypes.ESDtInt4, userId))) > 0;
            cTmp t = new cTmp { RtId = rtId };
            if (!GetDesigners(t, "")) return false;
            acl.canUnLock = Array.IndexOf(t.DesignerIds.Split(','), userId.ToString()) >= 0;
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>Notes whether template rtId is also filled on the Web (its option MakeWeb).</summary>
    public bool UpdatePropMakeWeb(string rtId, bool makeWeb)
    {
        cESParams k = ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId);
        return _Exec("delete from ES_TmpProp where RtId=? and PropName='MakeWeb'", k)
            && _Exec("insert into ES_TmpProp (RtId,PropName,PropValue) values (?,'MakeWeb',?)", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId, "PropValue", ESDataTypes.ESDtString, makeWeb ? "1" : "0"));
    }

    /// <summary>Keeps the style sheet of template rtId's Web form (ES_TmpCss).</summary>
    public bool SaveCss(string rtId, string css)
    {
        cESParams k = ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId);
        return _Exec("delete from ES_TmpCss where RtId=?", k)
            && _Exec("insert into ES_TmpCss (RtId,Css) values (?,?)", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId, "Css", ESDataTypes.ESDtString, css ?? ""));
    }

    /// <summary>A new template named name, numbered no, in class classId, made by this session's user; rtId gets its id.</summary>
    public bool Create(string name, int classId, ref string rtId, string no = "")
    {
        bool noUnique = true, nameUnique = true;
        if (!IsUnique(no, name, ref noUnique, ref nameUnique)) return false;
        if (!nameUnique) { SetErr("模板名称已存在", CESEnum_ErrType.Customed); return false; }
        if (no != "" && !noUnique) { SetErr("模板编号已存在", CESEnum_ErrType.Customed); return false; }
        bool intran = false;
        try
        {
            BeginTrans(ref intran);
            string id = DBHelper.GetSysId_s(m_oDba, CESEnum_SysId.SysIdTmpId);
            int uid = m_oConnState.loginInfo.userId;
            bool ok = _Exec("insert into ES_Obj (ObjType,Name,RtId,ClassId,CreUid,CreTime) values (1,?,?,?,?,?)", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, name,
                "RtId", ESDataTypes.ESDtString, id, "ClassId", ESDataTypes.ESDtInt4, classId, "CreUid", ESDataTypes.ESDtInt4, uid, "CreTime", ESDataTypes.esDateTime, DateTime.Now))
                && _Exec("insert into ES_Tmp (RtId,ObjId,TmpNo) select ?,ObjId,? from ES_Obj where ObjType=1 and Name=?", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, id, "TmpNo", ESDataTypes.ESDtString, no, "Name", ESDataTypes.ESDtString, name))
                && _Exec("insert into ES_TmpAcl (RtId,UserId,CanFill) values (?,?,1)", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, id, "UserId", ESDataTypes.ESDtInt4, uid))
                && _Exec("insert into ES_BOAci (ObjId,UserId,C) select ObjId,?,1 from ES_Obj where ObjType=1 and Name=?", ESUserRepo.Pars("UserId", ESDataTypes.ESDtInt4, uid, "Name", ESDataTypes.ESDtString, name));
            if (ok) ok = CommitTrans(ref intran);
            if (ok) rtId = id;
            return ok;
        }
        catch (Exception ex) { SetErr(ex); return false; }
        finally { EndTrans(intran); }
    }
}
