using System;
using System.Collections.Generic;
using CLDBCommon;

/// <summary>The classes of standards (ES_StdClass): a tree by SuperId, ordered by SubOrder; as
/// IcBOClassRepo (the class dialogs) the classes of the kind StdType.</summary>
public class ESStdClassRepo : ESListRepoBase, IcBOClassRepo
{
    public CESEnum_StdType StdType;

    cBOClasss IcBOClassRepo.GetAll(int classType)
    {
        ESStdClass all = GetAll(StdType);
        if (all == null) return null;
        cBOClasss l = new cBOClasss();
        foreach (ESStdClassItem c in all)
            l.Add(new cBOClass { ClassId = c.Id, ClassName = c.Name, SuperId = c.SuperId, OrdNum = c.SubOrder, ClassFullName = c.FullName.Replace(",", "\\") });
        return l;
    }

    cBOClass IcBOClassRepo.GetOne(int classId)
    {
        cBOClasss all = classId == 0 ? null : ((IcBOClassRepo)this).GetAll(0);
        return all == null || !all.ContainsId(classId) ? null : all.ItemById(classId);
    }

    /// <summary>Adds (ClassId 0, last of its siblings) or renames/moves a class of the kind StdType; a sibling's name is refused.</summary>
    bool IcBOClassRepo.Save(cBOClass c)
    {
        try
        {
            if (Convert.ToInt32(_Scalar("select count(*) from ES_StdClass where SuperId=? and Name=? and ClassId<>? and StdType=?", ESUserRepo.Pars("SuperId", ESDataTypes.ESDtInt4, c.SuperId,
                "Name", ESDataTypes.ESDtString, c.ClassName, "ClassId", ESDataTypes.ESDtInt4, c.ClassId, "StdType", ESDataTypes.ESDtInt4, (int)StdType))) > 0)
            { SetErr("分类名称 " + c.ClassName + " 已存在", CESEnum_ErrType.Customed); return false; }
            if (c.ClassId != 0)
                return _Exec("update ES_StdClass set Name=?,SuperId=? where ClassId=?", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, c.ClassName, "SuperId", ESDataTypes.ESDtInt4, c.SuperId, "ClassId", ESDataTypes.ESDtInt4, c.ClassId));
            c.ClassId = Convert.ToInt32(_Scalar("select coalesce(max(ClassId),0)+1 from ES_StdClass", null));
            c.OrdNum = Convert.ToInt32(_Scalar("select coalesce(max(SubOrder),0)+1 from ES_StdClass where SuperId=?", ESUserRepo.Pars("SuperId", ESDataTypes.ESDtInt4, c.SuperId)));
            return _Exec("insert into ES_StdClass (ClassId,Name,SuperId,StdType,SubOrder) values (?,?,?,?,?)", ESUserRepo.Pars("ClassId", ESDataTypes.ESDtInt4, c.ClassId, "Name", ESDataTypes.ESDtString, c.ClassName,
                "SuperId", ESDataTypes.ESDtInt4, c.SuperId, "StdType", ESDataTypes.ESDtInt4, (int)StdType, "SubOrder", ESDataTypes.ESDtInt4, c.OrdNum));
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    bool IcBOClassRepo.Delete(int classId) { return DeleteItem(classId); }

    bool IcBOClassRepo.UpdateSubOrder(int superId, cBOClasss classes)
    {
        List<string> ids = new List<string>();
        foreach (cBOClass c in classes) ids.Add(c.ClassId.ToString());
        return UpdateSubOrder(superId, string.Join(",", ids), StdType);
    }

    /// <summary>The classes of this kind (Unknown: every kind) with their Path and FullName; Nothing and the error on failure.</summary>
    public ESStdClass GetAll(CESEnum_StdType stdType = CESEnum_StdType.Unknown)
    {
        try
        {
            return Load(m_oDba, stdType);
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>The classes of the kinds stdTypes lists ("3,4"; "": every kind).</summary>
    public ESStdClass GetAll(string stdTypes)
    {
        ESStdClass all = GetAll(CESEnum_StdType.Unknown);
        if (all == null || string.IsNullOrEmpty(stdTypes)) return all;
        string list = "," + stdTypes.Replace(" ", "") + ",";
        ESStdClass ret = new ESStdClass();
        foreach (ESStdClassItem c in all)
            if (list.Contains("," + (int)c.StdType + ",")) ret.Add(c);
        return ret;
    }

    internal static ESStdClass Load(IDBAccessor dba, CESEnum_StdType stdType)
    {
        List<ESStdClassItem> all = new List<ESStdClassItem>();
        string sql = "select ClassId as Id,Name,SuperId,StdType,SubOrder from ES_StdClass" + (stdType == CESEnum_StdType.Unknown ? "" : " where StdType=?") + " order by SubOrder,ClassId";
        using (IESRecordset rs = dba.ExecQuery(sql, stdType == CESEnum_StdType.Unknown ? null : ESUserRepo.Pars("StdType", ESDataTypes.ESDtInt4, (int)stdType)))
            for (; !rs.eof; rs.MoveNext()) all.Add(ESModelRow.Fill(new ESStdClassItem(), rs));
        ESStdClass ret = new ESStdClass();
        AddChildren(ret, all, 0, ".", "");
        return ret;
    }

    private static void AddChildren(ESStdClass ret, List<ESStdClassItem> all, int superId, string path, string fullName)
    {
        foreach (ESStdClassItem c in all.FindAll(x => x.SuperId == superId && x.Id != superId))
        {
            c.Path = path + c.Id + ".";
            c.FullName = fullName == "" ? c.Name : fullName + "," + c.Name;
            ret.Add(c);
            AddChildren(ret, all, c.Id, c.Path, c.FullName);
        }
    }

    public ESStdClassItem GetOne(int id)
    {
        ESStdClass all = GetAll();
        ESStdClassItem c = all == null ? null : all.ItemById(id);
        if (c == null && all != null) SetErr("分类不存在", CESEnum_ErrType.Customed);
        return c;
    }

    /// <summary>Deletes a class that holds neither sub-classes nor standards.</summary>
    public bool DeleteItem(int id)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select count(*) from ES_StdClass where SuperId=?", ESUserRepo.Pars("SuperId", ESDataTypes.ESDtInt4, id)))
                if (rs.get_fieldsInt(0) > 0) { SetErr("分类下还有子分类，不能删除", CESEnum_ErrType.Customed); return false; }
            using (IESRecordset rs = m_oDba.ExecQuery("select count(*) from ES_Std where ClassId=?", ESUserRepo.Pars("ClassId", ESDataTypes.ESDtInt4, id)))
                if (rs.get_fieldsInt(0) > 0) { SetErr("分类下还有数据规范，不能删除", CESEnum_ErrType.Customed); return false; }
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
        return _Exec("delete from ES_StdClass where ClassId=?", ESUserRepo.Pars("ClassId", ESDataTypes.ESDtInt4, id));
    }

    /// <summary>Numbers the sub-classes of superId in the order given ("12,7,30": 12 first).</summary>
    public bool UpdateSubOrder(int superId, string order, CESEnum_StdType stdType)
    {
        string[] ids = (order ?? "").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries);
        for (int i = 0; i < ids.Length; i++)
        {
            if (!_Exec("update ES_StdClass set SubOrder=? where ClassId=? and SuperId=? and StdType=?",
                ESUserRepo.Pars("SubOrder", ESDataTypes.ESDtInt4, i + 1, "ClassId", ESDataTypes.ESDtInt4, Convert.ToInt32(ids[i].Trim()),
                    "SuperId", ESDataTypes.ESDtInt4, superId, "StdType", ESDataTypes.ESDtInt4, (int)stdType)))
                return false;
        }
        return true;
    }
}
