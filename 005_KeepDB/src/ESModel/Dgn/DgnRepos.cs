using System;
using System.Collections.Generic;
using CLDBCommon;

/// <summary>A view of the application's database (ES_View): its base tables, its class (Path ".id.id.").</summary>
public class ESDBView
{
    public int Id;
    public string Name = "";
    public string BaseTables = "";
    public int ClassId;
    public string Path = "";
    public int CreUid;
    public string CreUName = "";
    public DateTime CreTime;
    public string UpdUName = "";
    public DateTime UpdTime;
    public string Remark = "";
    public ESDBFields Fields = new ESDBFields();
}

public class ESDBViews : List<ESDBView>
{
    public ESDBView Item(int index) { return this[index]; }
}

/// <summary>The views (ES_View) and their classes (ES_ViewClass).</summary>
public class ESDBViewRepo : ESListRepoBase
{
    /// <summary>The views a designer made (userId 0: all), with their class path.</summary>
    public ESDBViews GetAllForDesigner(int userId)
    {
        ESDBViews l = _List<ESDBViews, ESDBView>("select v.Id,v.Name,v.BaseTables,v.ClassId,v.CreUid,coalesce(u.UserName,'') as CreUName,v.CreTime,v.UpdUName,v.UpdTime,v.Remark from ES_View v left join ES_User u on u.UserId=v.CreUid"
            + (userId == 0 ? "" : " where v.CreUid=?") + " order by v.Id", userId == 0 ? null : ESUserRepo.Pars("CreUid", ESDataTypes.ESDtInt4, userId));
        if (l == null) return null;
        ESViewClassRepo cr = new ESViewClassRepo();
        cr.dba = m_oDba;
        ESViewClass cs = cr.GetAll();
        if (cs == null) { SetErr(cr.ErrDescription); return null; }
        foreach (ESDBView v in l) v.Path = cr.PathOf(cs, v.ClassId);
        return l;
    }

    public bool Delete(int viewId)
    {
        return _Exec("delete from ES_View where Id=?", ESUserRepo.Pars("Id", ESDataTypes.ESDtInt4, viewId));
    }
}

/// <summary>The classes of the views (ES_ViewClass), parents first, with FullName.</summary>
public class ESViewClassRepo : ESListRepoBase
{
    public ESViewClass GetAll()
    {
        List<ESViewClassItem> all = _List<List<ESViewClassItem>, ESViewClassItem>("select Id,Name,SuperId from ES_ViewClass order by SuperId,OrdNum,Id", null);
        if (all == null) return null;
        ESViewClass l = new ESViewClass();
        AddTree(0, "", all, l);
        return l;
    }

    private static void AddTree(int superId, string path, List<ESViewClassItem> all, ESViewClass l)
    {
        foreach (ESViewClassItem c in all)
            if (c.SuperId == superId && !l.ContainsId(c.Id)) { c.FullName = path == "" ? c.Name : path + "\\" + c.Name; l.Add(c); AddTree(c.Id, c.FullName, all, l); }
    }

    internal string PathOf(ESViewClass cs, int classId)
    {
        string p = "";
        for (ESViewClassItem c = cs.ItemById(classId); c != null && !p.Contains("." + c.Id + "."); c = cs.ItemById(c.SuperId))
            p = "." + c.Id + (p == "" ? "." : p);
        return p;
    }

    /// <summary>Deletes an empty class; refused while classes or views are in it.</summary>
    public bool DeleteItem(int classId)
    {
        cESParams p = ESUserRepo.Pars("Id", ESDataTypes.ESDtInt4, classId);
        try
        {
            if (Convert.ToInt32(_Scalar("select (select count(*) from ES_ViewClass where SuperId=?)+(select count(*) from ES_View where ClassId=?)", ESUserRepo.Pars("SuperId", ESDataTypes.ESDtInt4, classId, "ClassId", ESDataTypes.ESDtInt4, classId))) > 0)
            { SetErr("分类不为空，不能删除", CESEnum_ErrType.Customed); return false; }
        }
        catch (Exception ex) { SetErr(ex); return false; }
        return _Exec("delete from ES_ViewClass where Id=?", p);
    }
}

/// <summary>A navigation map (ES_Obj type 5 with its drawing in ES_Map).</summary>
public class cESMap
{
    public int MapId;
    public string MapName = "";
    public int ClassId;
    public string MapXml = "";
    public int ErrNumber;
    public string ErrDescription = "";
}

public class cESMapRepo : ESListRepoBase
{
    public cESMap GetOne(int mapId)
    {
        return _One<cESMap>("select o.ObjId as MapId,o.Name as MapName,o.ClassId,coalesce(m.MapXml,'') as MapXml from ES_Obj o left join ES_Map m on m.ObjId=o.ObjId where o.ObjType=5 and o.ObjId=?",
            ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, mapId), "导航图不存在");
    }

    public bool Delete(int mapId)
    {
        cESParams p = ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, mapId);
        return _Exec("delete from ES_Map where ObjId=?", p) && _Exec("delete from ES_BOAci where ObjId=?", p) && _Exec("delete from ES_Obj where ObjType=5 and ObjId=?", p);
    }
}

/// <summary>A design object a dynamic banner shows, filtered by a field.</summary>
public class cESBannerItem
{
    public int ObjId;
    public string FilterFldId = "";
    public string FilterFldName = "";
}

