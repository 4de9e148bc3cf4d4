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

    /// <summary>The view with its fields (ES_ViewFld, in No order); Nothing and the error when there is none.</summary>
    public ESDBView GetOne(int viewId)
    {
        ESDBView v = _One<ESDBView>("select Id,Name,BaseTables,ClassId,CreUid,CreTime,UpdUName,UpdTime,Remark from ES_View where Id=?", ESUserRepo.Pars("Id", ESDataTypes.ESDtInt4, viewId), "视图不存在");
        List<ESDBField> fs = v == null ? null : _List<List<ESDBField>, ESDBField>("select No,FldName as Name,RealName,BaseType,Expr from ES_ViewFld where ViewId=? order by No", ESUserRepo.Pars("ViewId", ESDataTypes.ESDtInt4, viewId));
        if (fs == null) return null;
        foreach (ESDBField f in fs) v.Fields.Add(f);
        return v;
    }

    /// <summary>Makes (again) the database view v.Name as its fields' expressions over its base tables (each
    /// under its data table's name), then keeps it in ES_View/ES_ViewFld; a new view gets its Id.</summary>
    public bool Save(ESDBView v, string userName)
    {
        try
        {
            if (Convert.ToInt32(_Scalar("select count(*) from ES_View where Name=? and Id<>?", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, v.Name, "Id", ESDataTypes.ESDtInt4, v.Id))) > 0)
            { SetErr("视图 " + v.Name + " 已存在", CESEnum_ErrType.Customed); return false; }
            List<string> cols = new List<string>(), from = new List<string>();
            foreach (ESDBField f in v.Fields) cols.Add(f.Expr + " as " + f.RealName);
            foreach (string t in v.BaseTables.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
                using (IESRecordset r = m_oDba.ExecQuery("select d.RealName,coalesce(s.Db,'') as Db from ES_Dt d left join ES_DataSource s on s.DsId=d.DsId where d.DtName=?", ESUserRepo.Pars("DtName", ESDataTypes.ESDtString, t.Trim())))
                    // an external source's table under its database
                    from.Add((r.eof || r.get_fieldsText("Db") == "" ? "" : "[" + r.get_fieldsText("Db") + "].") + "[" + (r.eof ? t.Trim() : r.get_fieldsText("RealName")) + "] [" + t.Trim() + "]");
            if (cols.Count == 0 || from.Count == 0) { SetErr("视图没有字段或数据表", CESEnum_ErrType.Customed); return false; }
            object old = v.Id == 0 ? null : _Scalar("select Name from ES_View where Id=?", ESUserRepo.Pars("Id", ESDataTypes.ESDtInt4, v.Id));
            if (!_Exec("create or replace view [" + v.Name + "] as select " + string.Join(",", cols) + " from " + string.Join(",", from), null)) return false;
            if (old != null && old.ToString() != v.Name) _Exec("drop view if exists [" + old + "]", null);
            cESParams p = ESUserRepo.Pars("Name", ESDataTypes.ESDtString, v.Name, "BaseTables", ESDataTypes.ESDtString, v.BaseTables, "ClassId", ESDataTypes.ESDtInt4, v.ClassId,
                "UpdUName", ESDataTypes.ESDtString, userName, "Remark", ESDataTypes.ESDtString, v.Remark, "Id", ESDataTypes.ESDtInt4, v.Id == 0 ? v.CreUid : v.Id);
            if (v.Id != 0) { if (!_Exec("update ES_View set Name=?,BaseTables=?,ClassId=?,UpdUName=?,Remark=?,UpdTime=now() where Id=?", p)) return false; }
            else
            {
                if (!_Exec("insert into ES_View (Name,BaseTables,ClassId,UpdUName,Remark,CreUid,CreTime,UpdTime) values (?,?,?,?,?,?,now(),now())", p)) return false;
                v.Id = Convert.ToInt32(_Scalar("select Id from ES_View where Name=?", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, v.Name)));
            }
            if (!_Exec("delete from ES_ViewFld where ViewId=?", ESUserRepo.Pars("ViewId", ESDataTypes.ESDtInt4, v.Id))) return false;
            foreach (ESDBField f in v.Fields)
                if (!_Exec("insert into ES_ViewFld (ViewId,No,FldName,RealName,BaseType,Expr) values (?,?,?,?,?,?)", ESUserRepo.Pars("ViewId", ESDataTypes.ESDtInt4, v.Id, "No", ESDataTypes.ESDtInt4, f.No,
                    "FldName", ESDataTypes.ESDtString, f.Name, "RealName", ESDataTypes.ESDtString, f.RealName, "BaseType", ESDataTypes.ESDtInt4, (int)f.BaseType, "Expr", ESDataTypes.ESDtString, f.Expr))) return false;
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>Drops the view viewId from the database and from ES_View/ES_ViewFld.</summary>
    public bool Delete(int viewId)
    {
        cESParams p = ESUserRepo.Pars("Id", ESDataTypes.ESDtInt4, viewId);
        object name;
        try { name = _Scalar("select Name from ES_View where Id=?", p); }
        catch (Exception ex) { SetErr(ex); return false; }
        return (name == null || _Exec("drop view if exists [" + name + "]", null)) && _Exec("delete from ES_ViewFld where ViewId=?", p) && _Exec("delete from ES_View where Id=?", p);
    }

    /// <summary>One page (1-based) of the rows of view viewName whose columns hold filter, with the count of all such rows.</summary>
    public bool GetData(string viewName, int pageSize, int pageIndex, ref int recordCount, ref IESRecordset rs, string filter)
    {
        try
        {
            List<string> cols = new List<string>();
            using (IESRecordset c = m_oDba.ExecQuery("select f.RealName from ES_ViewFld f join ES_View v on v.Id=f.ViewId where v.Name=? order by f.No", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, viewName)))
                for (; !c.eof; c.MoveNext()) cols.Add("coalesce(" + c.get_fieldsText(0) + ",'')");
            string where = string.IsNullOrEmpty(filter) || cols.Count == 0 ? "" : " where concat(" + string.Join(",',',", cols) + ") like ?";
            cESParams p = where == "" ? null : ESUserRepo.Pars("F", ESDataTypes.ESDtString, "%" + filter + "%");
            recordCount = Convert.ToInt32(_Scalar("select count(*) from [" + viewName + "]" + where, p));
            rs = m_oDba.ExecQuery("select * from [" + viewName + "]" + where + (pageSize > 0 ? " limit " + pageSize + " offset " + (Math.Max(1, pageIndex) - 1) * pageSize : ""), p);
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }
}

/// <summary>The classes of the views (ES_ViewClass), parents first, with FullName; as IcBOClassRepo for the class dialogs.</summary>
public class ESViewClassRepo : ESListRepoBase, IcBOClassRepo
{
    cBOClasss IcBOClassRepo.GetAll(int classType)
    {
        List<cBOClass> all = _List<List<cBOClass>, cBOClass>("select Id as ClassId,Name as ClassName,SuperId,OrdNum from ES_ViewClass order by SuperId,OrdNum,Id", null);
        ESViewClass cs = all == null ? null : GetAll();
        if (cs == null) return null;
        cBOClasss l = new cBOClasss();
        foreach (ESViewClassItem v in cs)
        {
            cBOClass c = all.Find(x => x.ClassId == v.Id);
            c.ClassType = ESClassType.ViewClass;
            c.ClassFullName = v.FullName;
            l.Add(c);
        }
        return l;
    }

    cBOClass IcBOClassRepo.GetOne(int classId)
    {
        cBOClasss all = classId == 0 ? null : ((IcBOClassRepo)this).GetAll(0);
        return all == null || !all.ContainsId(classId) ? null : all.ItemById(classId);
    }

    /// <summary>Adds (Id 0, last of its siblings) or renames/moves a class; a sibling's name is refused.</summary>
    bool IcBOClassRepo.Save(cBOClass c)
    {
        try
        {
            if (Convert.ToInt32(_Scalar("select count(*) from ES_ViewClass where SuperId=? and Name=? and Id<>?", ESUserRepo.Pars("SuperId", ESDataTypes.ESDtInt4, c.SuperId,
                "Name", ESDataTypes.ESDtString, c.ClassName, "Id", ESDataTypes.ESDtInt4, c.ClassId))) > 0)
            { SetErr("分类名称 " + c.ClassName + " 已存在", CESEnum_ErrType.Customed); return false; }
            if (c.ClassId != 0)
                return _Exec("update ES_ViewClass set Name=?,SuperId=? where Id=?", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, c.ClassName, "SuperId", ESDataTypes.ESDtInt4, c.SuperId, "Id", ESDataTypes.ESDtInt4, c.ClassId));
            c.OrdNum = Convert.ToInt32(_Scalar("select coalesce(max(OrdNum),0)+1 from ES_ViewClass where SuperId=?", ESUserRepo.Pars("SuperId", ESDataTypes.ESDtInt4, c.SuperId)));
            if (!_Exec("insert into ES_ViewClass (Name,SuperId,OrdNum) values (?,?,?)", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, c.ClassName, "SuperId", ESDataTypes.ESDtInt4, c.SuperId, "OrdNum", ESDataTypes.ESDtInt4, c.OrdNum))) return false;
            c.ClassId = Convert.ToInt32(_Scalar("select max(Id) from ES_ViewClass", null));
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    bool IcBOClassRepo.Delete(int classId) { return DeleteItem(classId); }

    bool IcBOClassRepo.UpdateSubOrder(int superId, cBOClasss classes)
    {
        foreach (cBOClass c in classes)
            if (!_Exec("update ES_ViewClass set OrdNum=? where Id=? and SuperId=?", ESUserRepo.Pars("OrdNum", ESDataTypes.ESDtInt4, c.OrdNum, "Id", ESDataTypes.ESDtInt4, c.ClassId, "SuperId", ESDataTypes.ESDtInt4, superId))) return false;
        return true;
    }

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
public partial class cESMap
{
    public int MapId;
    public string MapName = "";
    public int ClassId;
    public string MapXml = "";
    public int ErrNumber;
    public string ErrDescription = "";
}

public partial class cESMapRepo : ESListRepoBase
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
    public string ObjName = "";
    public string FilterFldId = "";
    public string FilterFldName = "";
    /// <summary>The item the banner starts on (its map shown, its node selected).</summary>
    public bool IsStart;
}

