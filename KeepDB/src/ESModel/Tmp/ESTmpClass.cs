using System;
using System.Collections.Generic;
using CLDBCommon;

/// <summary>A template class (ES_TmpClass); SuperId 0 for a top class.</summary>
public class ESTmpClass
{
    public int ClassId;
    public string ClassName = "";
    public int SuperId;
    public int OrdNum;
    /// <summary>The names from the top class down, joined by "\".</summary>
    public string FullName = "";
    public string SuperFullName = "";
    /// <summary>".id.id." of the class and those above it, top first.</summary>
    public string Path = "";
}

public class ESTmpClasss : List<ESTmpClass>
{
    public ESTmpClass ItemById(int classId) { return Find(c => c.ClassId == classId); }

    /// <summary>".id.id." of the class and those above it, top first; empty for no class.</summary>
    public string PathOf(int classId)
    {
        string p = "";
        for (ESTmpClass c = ItemById(classId); c != null && !p.Contains("." + c.ClassId + "."); c = ItemById(c.SuperId))
            p = "." + c.ClassId + (p == "" ? "." : p);
        return p;
    }
}

/// <summary>The template classes (ES_TmpClass).</summary>
public class ESTmpClassRepo : ESListRepoBase
{
    /// <summary>All classes (superId 0) or those under superId, parents before children, with FullName.</summary>
    public ESTmpClasss GetAll(int superId)
    {
        ESTmpClasss all = _List<ESTmpClasss, ESTmpClass>("select ClassId,ClassName,SuperId,OrdNum from ES_TmpClass order by SuperId,OrdNum,ClassId", null);
        if (all == null) return null;
        ESTmpClasss l = new ESTmpClasss();
        foreach (ESTmpClass c in all)
        {
            ESTmpClass s = all.ItemById(c.SuperId);
            c.SuperFullName = s == null ? "" : s.FullName;
            c.FullName = s == null ? c.ClassName : s.FullName + "\\" + c.ClassName;
            c.Path = all.PathOf(c.ClassId);
        }
        foreach (ESTmpClass c in all)
            if (superId == 0 || all.PathOf(c.ClassId).Contains("." + superId + ".") && c.ClassId != superId) l.Add(c);
        return l;
    }

    /// <summary>The classes on the paths ".id.id." (joined by ","): each class once, top first.</summary>
    public ESTmpClasss GetTree(string childPath)
    {
        ESTmpClasss all = GetAll(0);
        if (all == null) return null;
        ESTmpClasss l = new ESTmpClasss();
        foreach (string s in (childPath ?? "").Split(new[] { '.', ',' }, StringSplitOptions.RemoveEmptyEntries))
        {
            int id;
            ESTmpClass c = int.TryParse(s, out id) ? all.ItemById(id) : null;
            if (c != null && !l.Contains(c)) l.Add(c);
        }
        return l;
    }

    public ESTmpClass GetOne(int classId)
    {
        ESTmpClasss all = GetAll(0);
        if (all == null) return null;
        ESTmpClass c = all.ItemById(classId);
        if (c == null) SetErr("模板分类不存在", CESEnum_ErrType.Customed);
        return c;
    }

    /// <summary>Deletes an empty class; refused while it has classes or objects under it.</summary>
    public bool DeleteItem(int classId)
    {
        try
        {
            if (Convert.ToInt32(_Scalar("select count(*) from ES_TmpClass where SuperId=?", ESUserRepo.Pars("SuperId", ESDataTypes.ESDtInt4, classId))) > 0
                || Convert.ToInt32(_Scalar("select count(*) from ES_Obj where ClassId=?", ESUserRepo.Pars("ClassId", ESDataTypes.ESDtInt4, classId))) > 0)
            {
                SetErr("分类不为空，不能删除", CESEnum_ErrType.Customed);
                return false;
            }
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
        return _Exec("delete from ES_TmpClass where ClassId=?", ESUserRepo.Pars("ClassId", ESDataTypes.ESDtInt4, classId));
    }
}
