using System;
using System.Collections.Generic;
using CLDBCommon;

/// <summary>A class (folder) of design objects: a template class or a CAD writers' class.</summary>
public class cBOClass
{
    public int ClassId;
    public string ClassName = "";
    public int SuperId;
    public int OrdNum;
    public ESClassType ClassType;
    public string ClassFullName = "";
    public string SuperFullName = "";
}

/// <summary>The classes, by index or by "K" + name.</summary>
public class cBOClasss : ESKeyedList<cBOClass>
{
    protected override string KeyOf(cBOClass c) { return "K" + c.ClassName; }
    protected override int IdOf(cBOClass c) { return c.ClassId; }
}

public interface IcBOClassRepo
{
    int ErrNumber { get; }
    string ErrDescription { get; }
    cBOClasss GetAll(int classType);
    cBOClass GetOne(int classId);
    bool Save(cBOClass boClass);
    bool Delete(int classId);
    bool UpdateSubOrder(int superId, cBOClasss classes);
}

public static class cBOClassFactory
{
    public static cBOClass Create(ESClassType classType) { return new cBOClass { ClassType = classType }; }
}

public static class cBOClassRepoFacotry
{
    /// <summary>The repository of the kind's classes, connected.</summary>
    public static IcBOClassRepo Create(ESClassType classType, CESTypeConnState st)
    {
        cBOClassRepo r = classType == ESClassType.TmpClass ? new cBOClassRepo() : new ESCaxWriterClassRepo();
        r.Connect(st);
        return r;
    }
}

/// <summary>The template classes (ES_TmpClass) as cBOClass; ESCaxWriterClassRepo the CAD writers' classes.</summary>
public class cBOClassRepo : ESListRepoBase, IcBOClassRepo
{
    protected virtual string Table { get { return "ES_TmpClass"; } }
    protected virtual string TypeCond { get { return ""; } }

    public cBOClasss GetAll(int classType)
    {
        List<cBOClass> all = _List<List<cBOClass>, cBOClass>("select ClassId,ClassName,SuperId,OrdNum" + (TypeCond == "" ? "" : ",ClassType") + " from " + Table
            + " where 1=1" + TypeCond + " order by SuperId,OrdNum,ClassId", TypeCond == "" ? null : ESUserRepo.Pars("ClassType", ESDataTypes.ESDtInt4, classType));
        if (all == null) return null;
        cBOClasss l = new cBOClasss();
        foreach (cBOClass c in all)
        {
            string full = c.ClassName;
            HashSet<int> seen = new HashSet<int> { c.ClassId };
            for (cBOClass s = all.Find(x => x.ClassId == c.SuperId); s != null && seen.Add(s.ClassId); s = all.Find(x => x.ClassId == s.SuperId))
                full = s.ClassName + "\\" + full;
            c.ClassFullName = full;
            c.ClassType = (ESClassType)classType;
        }
        foreach (cBOClass c in all)
        {
            cBOClass s = all.Find(x => x.ClassId == c.SuperId);
            c.SuperFullName = s == null ? "" : s.ClassFullName;
        }
        // parents before their children (depth first, by order), as the tree adds them
        AddTree(0, all, l);
        foreach (cBOClass c in all) if (!l.ContainsId(c.ClassId)) l.Add(c);
        return l;
    }

    private static void AddTree(int superId, List<cBOClass> all, cBOClasss l)
    {
        foreach (cBOClass c in all)
            if (c.SuperId == superId && !l.ContainsId(c.ClassId)) { l.Add(c); AddTree(c.ClassId, all, l); }
    }

    /// <summary>The class, or Nothing (no error) for 0 or one not found.</summary>
    public cBOClass GetOne(int classId)
    {
        if (classId == 0) return null;
        cBOClass c = _One<cBOClass>("select ClassId,ClassName,SuperId,OrdNum from " + Table + " where ClassId=?", ESUserRepo.Pars("ClassId", ESDataTypes.ESDtInt4, classId), "");
        if (c == null) SetErr("", CESEnum_ErrType.Customed);
        return c;
    }

    /// <summary>Adds (ClassId 0, at the end of its siblings) or renames/moves a class; refused when a
    /// sibling has the name, or the new parent lies under the class.</summary>
    public bool Save(cBOClass c)
    {
        try
        {
            cESParams p = ESUserRepo.Pars("SuperId", ESDataTypes.ESDtInt4, c.SuperId, "ClassName", ESDataTypes.ESDtString, c.ClassName, "ClassId", ESDataTypes.ESDtInt4, c.ClassId);
            if (Convert.ToInt32(_Scalar("select count(*) from " + Table + " where SuperId=? and ClassName=? and ClassId<>?" + TypeCond.Replace("?", ((int)c.ClassType).ToString()), p)) > 0)
            { SetErr("分类名称 " + c.ClassName + " 已存在", CESEnum_ErrType.Customed); return false; }
            for (int s = c.SuperId, n = 0; s != 0 && n < 100; n++)
            {
                if (s == c.ClassId) { SetErr("上级分类不能是本身或其下级", CESEnum_ErrType.Customed); return false; }
                s = Convert.ToInt32(_Scalar("select SuperId from " + Table + " where ClassId=?", ESUserRepo.Pars("ClassId", ESDataTypes.ESDtInt4, s)) ?? 0);
            }
            if (c.ClassId != 0)
                return _Exec("update " + Table + " set ClassName=?,SuperId=? where ClassId=?", ESUserRepo.Pars("ClassName", ESDataTypes.ESDtString, c.ClassName, "SuperId", ESDataTypes.ESDtInt4, c.SuperId, "ClassId", ESDataTypes.ESDtInt4, c.ClassId));
            c.OrdNum = Convert.ToInt32(_Scalar("select coalesce(max(OrdNum),0)+1 from " + Table + " where SuperId=?", ESUserRepo.Pars("SuperId", ESDataTypes.ESDtInt4, c.SuperId)));
            if (!_Exec("insert into " + Table + " (ClassName,SuperId,OrdNum" + (TypeCond == "" ? "" : ",ClassType") + ") values (?,?,?" + (TypeCond == "" ? "" : ",?") + ")",
                ESUserRepo.Pars("ClassName", ESDataTypes.ESDtString, c.ClassName, "SuperId", ESDataTypes.ESDtInt4, c.SuperId, "OrdNum", ESDataTypes.ESDtInt4, c.OrdNum, "ClassType", ESDataTypes.ESDtInt4, (int)c.ClassType))) return false;
            c.ClassId = Convert.ToInt32(_Scalar("select max(ClassId) from " + Table, null));
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>Deletes a class without subclasses; the objects in a template class lose their class.</summary>
    public virtual bool Delete(int classId)
    {
        cESParams p = ESUserRepo.Pars("ClassId", ESDataTypes.ESDtInt4, classId);
        try
        {
            if (Convert.ToInt32(_Scalar("select count(*) from " + Table + " where SuperId=?", ESUserRepo.Pars("SuperId", ESDataTypes.ESDtInt4, classId))) > 0)
            { SetErr("分类下有子分类，不能删除", CESEnum_ErrType.Customed); return false; }
        }
        catch (Exception ex) { SetErr(ex); return false; }
        if (TypeCond == "" && !_Exec("update ES_Obj set ClassId=0 where ClassId=?", p)) return false;
        return _Exec("delete from " + Table + " where ClassId=?", p);
    }

    /// <summary>Stores OrdNum of the classes under superId.</summary>
    public bool UpdateSubOrder(int superId, cBOClasss classes)
    {
        foreach (cBOClass c in classes)
            if (!_Exec("update " + Table + " set OrdNum=? where ClassId=? and SuperId=?", ESUserRepo.Pars("OrdNum", ESDataTypes.ESDtInt4, c.OrdNum, "ClassId", ESDataTypes.ESDtInt4, c.ClassId, "SuperId", ESDataTypes.ESDtInt4, superId))) return false;
        return true;
    }
}

/// <summary>The CAD writers' classes (ES_CaxWriterClass, by ClassType).</summary>
public class ESCaxWriterClassRepo : cBOClassRepo
{
    protected override string Table { get { return "ES_CaxWriterClass"; } }
    protected override string TypeCond { get { return " and ClassType=?"; } }
}
