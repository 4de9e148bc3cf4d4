using System;
using System.Collections.Generic;
using System.IO;
using CLDBCommon;

/// <summary>
/// A Word template (ES_TmpWord with its ES_Obj row, type 6): RtId its own id, MainRtId the template
/// whose data it prints. TmpFile and SubTmpFile: the local copies GetOne wrote (empty when none).
/// </summary>
public partial class ESTmpWord
{
    /// <summary>It has a sub-template of its own (SubTmpFile).</summary>
    public bool CustomSubTmp;
    public int ObjId;
    public string RtId = "";
    public string RtName = "";
    public string WordNo = "";
    public string MainRtId = "";
    public int ClassId;
    public string ClassFullName = "";
    /// <summary>".id.id." of its class, as a template's Path.</summary>
    public string Path = "";
    public string Ext = "docx";
    public int FileFormat;
    public int ExportFileType;
    public int Ver;
    public string TmpFile = "";
    public string SubTmpFile = "";
    /// <summary>Who may make documents from it (ES_BOAci, R) and who may design it (ES_BODesigner).</summary>
    public cBOAcl Acl = new cBOAcl();
    public cBODesignAcl DesignAcl = new cBODesignAcl();

    /// <summary>The file extension, with its dot when withDot.</summary>
    public string FileExt(bool withDot) { return (withDot ? "." : "") + Ext; }
}

public class ESTmpWords : List<ESTmpWord>
{
    public ESTmpWord ItemById(string rtId) { return Find(t => t.RtId == rtId); }
}

/// <summary>The Word templates (ES_TmpWord, ES_Obj type 6).</summary>
public partial class ESTmpWordRepo : ESListRepoBase
{
    private const string cstSel = "select o.ObjId,w.RtId,o.Name as RtName,w.WordNo,w.MainRtId,o.ClassId,w.Ext,w.FileFormat,w.ExportFileType,w.Ver from ES_TmpWord w join ES_Obj o on o.ObjId=w.ObjId where o.ObjType=6";

    private static cESParams Rt(string rtId) { return ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId); }

    public ESTmpWords GetAll()
    {
        ESTmpWords l = _List<ESTmpWords, ESTmpWord>(cstSel + " order by o.OrdNum,o.ObjId", null);
        if (l == null) return null;
        ESTmpClassRepo cr = new ESTmpClassRepo();
        cr.dba = m_oDba;
        ESTmpClasss cs = cr.GetAll(0);
        if (cs == null) { SetErr(cr.ErrDescription); return null; }
        foreach (ESTmpWord t in l)
        {
            ESTmpClass c = cs.ItemById(t.ClassId);
            t.Path = cs.PathOf(t.ClassId);
            t.ClassFullName = c == null ? "" : c.FullName;
        }
        return l;
    }

    /// <summary>
    /// The Word template by RtId (by ObjId with esByObjId); with getFile its file, and
    /// with getSubTmp its sub-template, written to the work folder.
    /// </summary>
    public ESTmpWord GetOne(object key, CESEnum_KeyName keyName, bool getFile, string other, bool getParams, bool getSubTmp)
    {
        bool byObj = keyName == CESEnum_KeyName.esByObjId;
        ESTmpWord t = _One<ESTmpWord>(cstSel + (byObj ? " and o.ObjId=?" : " and w.RtId=?"), byObj ? ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, Convert.ToInt32(key)) : Rt(Convert.ToString(key)), "Word模板不存在");
        if (t == null) return null;
        try
        {
            if (getFile) t.TmpFile = _ToLocal("TmpFile", t.RtId, t.RtId + t.FileExt(true));
            if (getSubTmp) t.SubTmpFile = _ToLocal("SubTmpFile", t.RtId, t.RtId + "_sub" + t.FileExt(true));
            cESParams o = ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, t.ObjId);
            t.Acl = _List<cBOAcl, cBOAci>("select a.Id,case when a.UserId>0 then 1 else 0 end as AuthBy,a.RoleId,coalesce(r.RoleName,'') as RoleName,a.UserId,coalesce(u.UserName,'') as UserName,a.DeptScope,a.DeptIds,a.DeptNames,a.R"
                + " from ES_BOAci a left join ES_Role r on r.RoleId=a.RoleId left join ES_User u on u.UserId=a.UserId where a.ObjId=? order by a.Id", o);
            List<cBODesignAci> d = _List<List<cBODesignAci>, cBODesignAci>("select d.UserId as DesignerId,u.UserName as DesignerName from ES_BODesigner d join ES_User u on u.UserId=d.UserId where d.ObjId=? order by d.UserId", o);
            if (t.Acl == null || d == null) return null;
            foreach (cBODesignAci x in d) t.DesignAcl.Add(x);
            ESWordParams ps = _List<ESWordParams, ESWordParam>("select ParamId,ParamNo,ParamName,ParamType,ParamDesc,StdId,StdName,StdType,MultiLine from ES_TmpWordParam where RtId=? order by ParamNo", Rt(t.RtId));
            if (ps == null) return null;
            t.Params = ps;
            return t;
        }
        catch (Exception ex) { SetErr(ex); return null; }
    }

    private string _ToLocal(string col, string rtId, string name)
    {
        byte[] b = _Scalar("select " + col + " from ES_TmpWord where RtId=?", Rt(rtId)) as byte[];
        if (b == null || b.Length == 0) return "";
        string f = Path.Combine(string.IsNullOrEmpty(m_oConnState.loginInfo.workDir) ? Path.GetTempPath() : m_oConnState.loginInfo.workDir, name);
        File.WriteAllBytes(f, b);
        return f;
    }

    /// <summary>Writes the stored file of a Word template to file (empty: rtId.ext in the work folder, given back); false when it has none.</summary>
    public bool GetTmpFile(string rtId, ref string file, string ext, int fileFormat, bool overwrite)
    {
        try
        {
            if (string.IsNullOrEmpty(file)) file = Path.Combine(string.IsNullOrEmpty(m_oConnState.loginInfo.workDir) ? Path.GetTempPath() : m_oConnState.loginInfo.workDir, rtId + "." + ext.TrimStart('.'));
            byte[] b = _Scalar("select TmpFile from ES_TmpWord where RtId=?", Rt(rtId)) as byte[];
            if (b == null) { SetErr("Word模板没有文件", CESEnum_ErrType.Customed); return false; }
            if (File.Exists(file) && !overwrite) return true;
            File.WriteAllBytes(file, b);
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    private bool _SaveBlob(string col, string rtId, string file)
    {
        byte[] b = null;
        try { if (!string.IsNullOrEmpty(file)) b = File.ReadAllBytes(file); }
        catch (Exception ex) { SetErr(ex); return false; }
        return _Exec("update ES_TmpWord set " + col + "=? where RtId=?", ESUserRepo.Pars(col, ESDataTypes.esLongVarBinary, b, "RtId", ESDataTypes.ESDtString, rtId));
    }

    /// <summary>Stores the Word file of a template and raises its version.</summary>
    public bool SaveFile(string rtId, string file, int fileFormat)
    {
        return _SaveBlob("TmpFile", rtId, file) && _Exec("update ES_TmpWord set FileFormat=?,Ver=Ver+1 where RtId=?", ESUserRepo.Pars("FileFormat", ESDataTypes.ESDtInt4, fileFormat, "RtId", ESDataTypes.ESDtString, rtId));
    }

    public bool SaveSubTmp(string rtId, int userId, string file, bool incVer)
    {
        return _SaveBlob("SubTmpFile", rtId, file) && (!incVer || IncrementVer(rtId));
    }

    public bool DeleteSubTmp(string rtId, int userId)
    {
        return _SaveBlob("SubTmpFile", rtId, null);
    }

    public bool IncrementVer(string rtId)
    {
        return _Exec("update ES_TmpWord set Ver=Ver+1 where RtId=?", Rt(rtId));
    }

    /// <summary>noUnique/nameUnique: true when no other Word template (other than rtId) has that number/name.</summary>
    public void isUnique(string name, string no, ref bool noUnique, ref bool nameUnique, string rtId)
    {
        try
        {
            noUnique = Convert.ToInt32(_Scalar("select count(*) from ES_TmpWord where WordNo=? and RtId<>?", ESUserRepo.Pars("WordNo", ESDataTypes.ESDtString, no, "RtId", ESDataTypes.ESDtString, rtId ?? ""))) == 0;
            nameUnique = Convert.ToInt32(_Scalar("select count(*) from ES_Obj o join ES_TmpWord w on w.ObjId=o.ObjId where o.ObjType=6 and o.Name=? and w.RtId<>?", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, name, "RtId", ESDataTypes.ESDtString, rtId ?? ""))) == 0;
        }
        catch (Exception ex) { SetErr(ex); noUnique = nameUnique = false; }
    }

    /// <summary>Adds a Word template (new RtId) or updates its name, number, class and export type.</summary>
    public bool Save(ESTmpWord tmp, string other = "", object dba = null)
    {
        bool intran = false;
        BeginTrans(ref intran);
        bool ok;
        if (tmp.ObjId == 0)
        {
            if (string.IsNullOrEmpty(tmp.RtId)) tmp.RtId = DBHelper.GetSysId_s(m_oDba, CESEnum_SysId.SysIdTmpId);
            ok = _Exec("insert into ES_Obj (ObjType,Name,RtId,ClassId,CreUid) values (6,?,?,?,?)", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, tmp.RtName, "RtId", ESDataTypes.ESDtString, tmp.RtId, "ClassId", ESDataTypes.ESDtInt4, tmp.ClassId, "CreUid", ESDataTypes.ESDtInt4, m_oConnState.loginInfo.userId));
            if (ok) tmp.ObjId = Convert.ToInt32(_Scalar("select ObjId from ES_Obj where ObjType=6 and Name=?", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, tmp.RtName)));
            ok = ok && _Exec("insert into ES_TmpWord (RtId,ObjId,WordNo,MainRtId,Ext,ExportFileType) values (?,?,?,?,?,?)", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, tmp.RtId, "ObjId", ESDataTypes.ESDtInt4, tmp.ObjId, "WordNo", ESDataTypes.ESDtString, tmp.WordNo, "MainRtId", ESDataTypes.ESDtString, tmp.MainRtId, "Ext", ESDataTypes.ESDtString, tmp.Ext, "ExportFileType", ESDataTypes.ESDtInt4, tmp.ExportFileType));
        }
        else
            ok = _Exec("update ES_Obj set Name=?,ClassId=? where ObjId=?", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, tmp.RtName, "ClassId", ESDataTypes.ESDtInt4, tmp.ClassId, "ObjId", ESDataTypes.ESDtInt4, tmp.ObjId))
                && _Exec("update ES_TmpWord set WordNo=?,MainRtId=?,ExportFileType=? where RtId=?", ESUserRepo.Pars("WordNo", ESDataTypes.ESDtString, tmp.WordNo, "MainRtId", ESDataTypes.ESDtString, tmp.MainRtId, "ExportFileType", ESDataTypes.ESDtInt4, tmp.ExportFileType, "RtId", ESDataTypes.ESDtString, tmp.RtId));
        ok = ok && _Exec("delete from ES_TmpWordParam where RtId=?", Rt(tmp.RtId));
        foreach (ESWordParam p in tmp.Params)
            ok = ok && _Exec("insert into ES_TmpWordParam (RtId,ParamNo,ParamName,ParamType,ParamDesc,StdId,StdName,StdType,MultiLine) values (?,?,?,?,?,?,?,?,?)", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, tmp.RtId,
                "ParamNo", ESDataTypes.ESDtInt4, p.ParamNo, "ParamName", ESDataTypes.ESDtString, p.ParamName, "ParamType", ESDataTypes.ESDtInt4, p.ParamType, "ParamDesc", ESDataTypes.ESDtString, p.ParamDesc ?? "",
                "StdId", ESDataTypes.ESDtInt4, p.StdId, "StdName", ESDataTypes.ESDtString, p.StdName ?? "", "StdType", ESDataTypes.ESDtInt4, p.StdType, "MultiLine", ESDataTypes.ESDtInt4, p.MultiLine ? 1 : 0));
        if (ok) ok = CommitTrans(ref intran);
        EndTrans(intran);
        return ok;
    }

    /// <summary>Writes anew who may make documents from tmp.</summary>
    public bool SetAcl(ESTmpWord tmp)
    {
        cESParams o = ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, tmp.ObjId);
        bool ok = _Exec("delete from ES_BOAci where ObjId=?", o);
        foreach (cBOAci a in tmp.Acl)
            ok = ok && _Exec("insert into ES_BOAci (ObjId,RoleId,UserId,DeptScope,DeptIds,DeptNames,R) values (?,?,?,?,?,?,1)", ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, tmp.ObjId, "RoleId", ESDataTypes.ESDtInt4, a.RoleId,
                "UserId", ESDataTypes.ESDtInt4, a.UserId, "DeptScope", ESDataTypes.ESDtInt4, (int)a.DeptScope, "DeptIds", ESDataTypes.ESDtString, a.DeptIds ?? "", "DeptNames", ESDataTypes.ESDtString, a.DeptNames ?? ""));
        return ok;
    }

    /// <summary>Writes anew who may design tmp.</summary>
    public bool SetDesigners(ESTmpWord tmp)
    {
        bool ok = _Exec("delete from ES_BODesigner where ObjId=?", ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, tmp.ObjId));
        foreach (cBODesignAci d in tmp.DesignAcl.Values)
            ok = ok && _Exec("insert into ES_BODesigner (ObjId,UserId) values (?,?)", ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, tmp.ObjId, "UserId", ESDataTypes.ESDtInt4, d.DesignerId));
        return ok;
    }

    public bool Delete(string rtId)
    {
        bool intran = false;
        BeginTrans(ref intran);
        bool ok = _Exec("delete from ES_Obj where ObjType=6 and ObjId in (select ObjId from ES_TmpWord where RtId=?)", Rt(rtId)) && _Exec("delete from ES_TmpWord where RtId=?", Rt(rtId));
        if (ok) ok = CommitTrans(ref intran);
        EndTrans(intran);
        return ok;
    }
}
