using System;
using System.Collections.Generic;
using CLDBCommon;

/// <summary>How far a right to read others' records reaches.</summary>
public class cBOAdvRead
{
    public CESEnum_TmpReadScope ReadScope;
}

/// <summary>One right on a design object (ES_BOAci): to a role (RoleId), a user (UserId) or everyone
/// (both 0), in all departments or those of DeptIds; C/U/D/R create, update, delete, read ...</summary>
public class cBOAci
{
    public int Id;
    public CESEnum_DgnScope AuthBy;
    public int RoleId;
    public string RoleName = "";
    public int UserId;
    public string UserName = "";
    public CESEnum_BOAciDeptScope DeptScope;
    public string DeptIds = "";
    public string DeptNames = "";
    public bool C, U, D, R, Prt, CanLock, CanUnlock, SaveLocal, Export, InitData, DeleteDetails, CanWatchWfProc;
    public cBOAdvRead AdvRead = new cBOAdvRead();
    /// <summary>Whom a right is given to: a role (RoleId) or a user (UserId).</summary>
    public enum enumAuthBy { enumAuthBy_按角色 = 0, enumAuthBy_按用户 = 1 }
    /// <summary>The right's record (ES_BOAci.Id; 0: a new one).</summary>
    public int AuthId { get { return Id; } set { Id = value; } }
    public string Name { get { return RoleId > 0 ? RoleName : UserId > 0 ? UserName : "所有人员"; } }
}

public class cBOAcl : List<cBOAci>
{
}

/// <summary>A designer of an object (ES_BODesigner).</summary>
public class cBODesignAci
{
    public int DesignerId;
    public string DesignerName = "";
}

public class cBODesignAcl : Dictionary<string, cBODesignAci>
{
    public void Add(cBODesignAci aci) { this["K" + aci.DesignerId] = aci; }
    /// <summary>The i-th designer, as the dialogs walk the list by index.</summary>
    public cBODesignAci this[int i] { get { return System.Linq.Enumerable.ElementAt(Values, i); } }
}

public partial class cTmp
{
    /// <summary>The rights on the template (cTmpRepo.GetAcl).</summary>
    public cBOAcl Acl = new cBOAcl();
    public cBODesignAcl DesignAcl = new cBODesignAcl();
    public string CreUName = "", UpdUName = "";
    public DateTime CreTime, UpdTime;
}

public partial class cTmpRepo
{
    private const string cstAci = "select a.Id,a.RoleId,coalesce(r.RoleName,'') as RoleName,a.UserId,coalesce(u.UserName,'') as UserName,a.DeptScope,a.DeptIds,a.DeptNames,"
        + "a.C,a.U,a.D,a.R,a.Prt,a.CanLock,a.CanUnlock,a.SaveLocal,a.Export,a.InitData,a.DeleteDetails,a.CanWatchWfProc from ES_BOAci a "
        + "left join ES_Role r on r.RoleId=a.RoleId left join ES_User u on u.UserId=a.UserId where a.ObjId=? order by a.Id";

    /// <summary>Reads the rights and designers of the template named rtName into tmp.</summary>
    public bool GetAcl(cTmp tmp, string rtName)
    {
        if (tmp.ObjId == 0 || tmp.Name != rtName)
        {
            cTmps l = GetAll(rtName, 0);
            if (l == null) return false;
            if (l.Count == 0) { SetErr("模板不存在", CESEnum_ErrType.Customed); return false; }
            tmp.ObjId = l[0].ObjId; tmp.RtId = l[0].RtId; tmp.Name = l[0].Name;
        }
        cBOAcl acl = _List<cBOAcl, cBOAci>(cstAci, ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, tmp.ObjId));
        List<cBODesignAci> d = _List<List<cBODesignAci>, cBODesignAci>("select d.UserId as DesignerId,u.UserName as DesignerName from ES_BODesigner d join ES_User u on u.UserId=d.UserId where d.ObjId=?", ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, tmp.ObjId));
        if (acl == null || d == null) return false;
        cTmp who = _One<cTmp>("select coalesce(c.UserName,'') as CreUName,o.CreTime,coalesce(u.UserName,'') as UpdUName,o.UpdTime from ES_Obj o left join ES_User c on c.UserId=o.CreUid left join ES_User u on u.UserId=o.UpdUid where o.ObjId=?",
            ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, tmp.ObjId), "模板不存在");
        if (who == null) return false;
        tmp.CreUName = who.CreUName; tmp.CreTime = who.CreTime; tmp.UpdUName = who.UpdUName; tmp.UpdTime = who.UpdTime;
        tmp.Acl = acl;
        tmp.DesignAcl = new cBODesignAcl();
        foreach (cBODesignAci x in d) tmp.DesignAcl.Add(x);
        return true;
    }

    /// <summary>Gives the template the number no.</summary>
    public bool SetNo(string rtId, string no)
    {
        return _Exec("update ES_Tmp set TmpNo=? where RtId=?", ESUserRepo.Pars("TmpNo", ESDataTypes.ESDtString, no, "RtId", ESDataTypes.ESDtString, rtId));
    }

    /// <summary>Writes the template's rights and designers; who may fill it (ES_TmpAcl) follows the rights
    /// that may create: everyone (0, also for 所有人员, role 1, which every user holds), the users named and the roles named (read as their users, ES_v_TmpAcl). The updater is updUid.</summary>
    public bool SaveAcl(cTmp tmp, int updUid)
    {
        cESParams o = ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, tmp.ObjId);
        cESParams r = ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, tmp.RtId);
        bool intran = false;
        BeginTrans(ref intran);
        bool ok = _Exec("update ES_Obj set UpdUid=?,UpdTime=? where ObjId=?", ESUserRepo.Pars("UpdUid", ESDataTypes.ESDtInt4, updUid, "UpdTime", ESDataTypes.esDateTime, DateTime.Now, "ObjId", ESDataTypes.ESDtInt4, tmp.ObjId))
            && _Exec("delete from ES_BOAci where ObjId=?", o) && _Exec("delete from ES_BODesigner where ObjId=?", o) && _Exec("delete from ES_TmpAcl where RtId=?", r);
        HashSet<int> fill = new HashSet<int>(); // a user, 0 everyone, a role as its negative id
        foreach (cBOAci a in tmp.Acl)
        {
            if (!ok) break;
            cESParams p = ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, tmp.ObjId, "RoleId", ESDataTypes.ESDtInt4, a.RoleId, "UserId", ESDataTypes.ESDtInt4, a.UserId,
                "DeptScope", ESDataTypes.ESDtInt4, (int)a.DeptScope, "DeptIds", ESDataTypes.ESDtString, a.DeptIds ?? "", "DeptNames", ESDataTypes.ESDtString, a.DeptNames ?? "");
            foreach (bool b in new[] { a.C, a.U, a.D, a.R, a.Prt, a.CanLock, a.CanUnlock, a.SaveLocal, a.Export, a.InitData, a.DeleteDetails, a.CanWatchWfProc })
                p.SetValue(-1, "b" + p.count, b ? 1 : 0, ESDataTypes.ESDtInt4, false);
            ok = _Exec("insert into ES_BOAci (ObjId,RoleId,UserId,DeptScope,DeptIds,DeptNames,C,U,D,R,Prt,CanLock,CanUnlock,SaveLocal,Export,InitData,DeleteDetails,CanWatchWfProc) values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", p);
            if (ok && a.C) fill.Add(a.RoleId > 1 ? -a.RoleId : a.RoleId == 1 ? 0 : a.UserId);
        }
        foreach (int u in fill)
            ok = ok && _Exec("insert into ES_TmpAcl (RtId,UserId,RoleId,CanFill) values (?,?,?,1)", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, tmp.RtId,
                "UserId", ESDataTypes.ESDtInt4, Math.Max(u, 0), "RoleId", ESDataTypes.ESDtInt4, Math.Max(-u, 0)));
        foreach (cBODesignAci d in tmp.DesignAcl.Values)
            ok = ok && _Exec("insert into ES_BODesigner (ObjId,UserId) values (?,?)", ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, tmp.ObjId, "UserId", ESDataTypes.ESDtInt4, d.DesignerId));
        if (ok) ok = CommitTrans(ref intran);
        EndTrans(intran);
        return ok;
    }
}

/// <summary>The options frmDgn_TmpProp sets beside the add-in's (stored as ES_TmpProp rows, like them).</summary>
public partial class cTmpProp
{
    /// <summary>0 a form, 1 an account (by period), 2 a static report, 3 a document.</summary>
    public int TmpType;
    public bool CaxAutoCAD, CaxProE, CaxSolidWorks;
    /// <summary>0 none, 1 all sheets, 2 the cells outside the fields.</summary>
    public int ProtectScope;
    public bool ProtectByPwd;
    public string ProtectPwd = "";
    public bool AllowFormatCells, AllowSelectLocked;
    public bool SaveCopy, CheckDataType, CheckCells;
    /// <summary>A record's title: the default, or DigestFormat with its "[field]" items.</summary>
    public bool DigestCustom;
    public string DigestFormat = "";
    public bool LockExpOn;
    public string LockExp = "";
    /// <summary>An account's period: 0 the accounting month, 1 the calendar month, 2 by version; Cycle the months.</summary>
    public int AccountCycle;
    public int Cycle = 1;
}
