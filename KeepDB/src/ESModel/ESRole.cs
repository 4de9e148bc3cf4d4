using System;
using System.Collections.Generic;
using CLDBCommon;

/// <summary>
/// A role (ES_Role). Path: ".id.id." of its role class and the classes above it; ClassFullName
/// their names joined by "/".
/// </summary>
public class ESRole
{
    public int Id;
    public string Name = "";
    public string Description = "";
    public bool BuiltIn;
    public int ClassId;
    public string Path = "";
    public string ClassFullName = "";
    public bool HasSuperRole;
    public int SuperRoleId;
    public string SuperRoleName = "";
    public int CreUid;
    public string CreUName = "";
    public string UpdUName = "";
    public DateTime UpdTime;
}

/// <summary>Roles, by position or by name.</summary>
public class ESRoles : List<ESRole>
{
    /// <summary>The role with this name, Nothing when none.</summary>
    public ESRole this[string name] { get { return Find(r => r.Name == name); } }
}

/// <summary>
/// The roles (ES_Role with its classes ES_RoleClass).
/// </summary>
public class ESRoleRepo : ESRepoBase
{
    private const string cstSql = "select r.RoleId as Id,r.RoleName as Name,r.Description,r.BuiltIn,r.ClassId,r.SuperRoleId,s.RoleName as SuperRoleName,"
        + "r.CreUid,r.CreUName,r.UpdUName,r.UpdTime from ES_Role r left join ES_Role s on s.RoleId=r.SuperRoleId";

    public ESRole GetOne(int id, bool getUsers)
    {
        ESRoles l = _List(" where r.RoleId=?", ESUserRepo.Pars("RoleId", ESDataTypes.ESDtInt4, id));
        if (l == null) return null;
        if (l.Count == 0)
        {
            SetErr("角色不存在", -1, CESEnum_ErrType.Customed);
            return null;
        }
        return l[0];
    }

    /// <summary>
    /// Every role; with inDeptIds, those that users of these departments (and, with
    /// includeSubDept, of the departments under them) hold. canAssignOnly: the roles a user of
    /// these departments can be given, which is every role (a role is bound to no department).
    /// </summary>
    public ESRoles GetList(bool canAssignOnly, string inDeptIds, bool includeSubDept, bool sort)
    {
        if (canAssignOnly || string.IsNullOrEmpty(inDeptIds)) return _List("", null);
        string ids = inDeptIds;
        if (includeSubDept)
        {
            ESDeptRepo dr = new ESDeptRepo { dba = m_oDba };
            ESDepts ds = dr.GetList(-1, inDeptIds);
            if (ds == null)
            {
                SetErr(dr.ErrDescription, -1, CESEnum_ErrType.Customed);
                return null;
            }
            ids = string.Join(",", ds.ConvertAll(d => d.Id.ToString()).ToArray());
        }
        ESRoles all = _List("", null);
        if (all == null) return null;
        List<int> held = new List<int>();
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select distinct ur.RoleId from ES_v_UserRole ur, ES_User u where u.UserId=ur.UserId and concat(',',?,',') like concat('%,',u.DeptId,',%')",
                ESUserRepo.Pars("DeptIds", ESDataTypes.ESDtString, ids)))
            {
                for (; !rs.eof; rs.MoveNext()) held.Add(rs.get_fieldsInt("RoleId"));
            }
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
        ESRoles l = new ESRoles();
        l.AddRange(all.FindAll(r => held.Contains(r.Id)));
        return l;
    }

    /// <summary>The roles with these ids (comma-separated).</summary>
    public ESRoles GetList(string roleIds)
    {
        ESRoles all = _List("", null);
        if (all == null) return null;
        List<string> ids = new List<string>((roleIds ?? "").Split(','));
        ESRoles l = new ESRoles();
        l.AddRange(all.FindAll(r => ids.Contains(r.Id.ToString())));
        return l;
    }

    private ESRoles _List(string where, cESParams ps)
    {
        try
        {
            ESRoleClasses cls = new ESRoleClassRepo { dba = m_oDba }.GetList();
            ESRoles l = new ESRoles();
            using (IESRecordset rs = m_oDba.ExecQuery(cstSql + where + " order by r.RoleName", ps))
            {
                for (; !rs.eof; rs.MoveNext())
                {
                    ESRole r = ESModelRow.Fill(new ESRole(), rs);
                    r.HasSuperRole = r.SuperRoleId != 0;
                    for (ESRoleClassItem c = cls == null ? null : cls.ById(r.ClassId); c != null; c = cls.ById(c.SuperId))
                    {
                        r.Path = "." + c.Id + (r.Path == "" ? "." : r.Path);
                        r.ClassFullName = r.ClassFullName == "" ? c.Name : c.Name + "/" + r.ClassFullName;
                    }
                    l.Add(r);
                }
            }
            return l;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>Adds (a new id when Id is 0) or updates a role; its name must be unique.</summary>
    public bool Save(ESRole r, IDBAccessor dba = null)
    {
        try
        {
            if (string.IsNullOrEmpty(r.Name))
            {
                SetErr("角色名称不能为空", -1, CESEnum_ErrType.Customed);
                return false;
            }
            using (IESRecordset rs = m_oDba.ExecQuery("select RoleId from ES_Role where RoleName=? and RoleId<>?",
                ESUserRepo.Pars("RoleName", ESDataTypes.ESDtString, r.Name, "RoleId", ESDataTypes.ESDtInt4, r.Id)))
            {
                if (!rs.eof)
                {
                    SetErr("角色已存在: " + r.Name, -1, CESEnum_ErrType.Customed);
                    return false;
                }
            }
            bool exists;
            using (IESRecordset rs = m_oDba.ExecQuery("select RoleId from ES_Role where RoleId=?", ESUserRepo.Pars("RoleId", ESDataTypes.ESDtInt4, r.Id)))
                exists = !rs.eof;
            if (r.Id == 0) r.Id = DBHelper.GetSysId(m_oConnState, CESEnum_SysId.enumSyidRole);
            cESParams ps = ESUserRepo.Pars("RoleName", ESDataTypes.ESDtString, r.Name, "Description", ESDataTypes.ESDtString, r.Description ?? "",
                "ClassId", ESDataTypes.ESDtInt4, r.ClassId, "SuperRoleId", ESDataTypes.ESDtInt4, r.HasSuperRole ? r.SuperRoleId : 0,
                "UName", ESDataTypes.ESDtString, r.CreUName ?? "", "UpdTime", ESDataTypes.esDateTime, DateTime.Now,
                "Uid", ESDataTypes.ESDtInt4, r.CreUid, "RoleId", ESDataTypes.ESDtInt4, r.Id);
            if (exists)
                return _Exec("update ES_Role set RoleName=?,Description=?,ClassId=?,SuperRoleId=?,UpdUName=?,UpdTime=?,UpdUid=? where RoleId=?", ps);
            return _Exec("insert into ES_Role (RoleName,Description,ClassId,SuperRoleId,CreUName,UpdTime,CreUid,RoleId,UpdUName) values (?,?,?,?,?,?,?,?,'')", ps);
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    /// <summary>Deletes the roles (ids); deleted: those that went.</summary>
    public bool Delete_n(string ids, ref string deleted)
    {
        deleted = "";
        foreach (string id in ids.Split(','))
            if (Delete(Convert.ToInt32(id))) deleted += (deleted == "" ? "" : ",") + id;
        return true;
    }

    /// <summary>Deletes a role that is not built in, with its holders and group entries.</summary>
    public bool Delete(int id)
    {
        ESRole r = GetOne(id, false);
        if (r == null) return false;
        if (r.BuiltIn)
        {
            SetErr("不能删除内置角色: " + r.Name, -1, CESEnum_ErrType.Customed);
            return false;
        }
        cESParams ps = ESUserRepo.Pars("RoleId", ESDataTypes.ESDtInt4, id);
        return _Exec("delete from ES_UserRole where RoleId=?", ps) && _Exec("delete from ES_RoleGroupRole where RoleId=?", ps)
            && _Exec("delete from ES_Role where RoleId=?", ps);
    }
}

/// <summary>A role class (ES_RoleClass); SuperId 0 for a top one.</summary>
public class ESRoleClassItem
{
    public int Id;
    public string Name = "";
    public int SuperId;
    public int OrdNum;
    /// <summary>Its name after the names of the classes above it, joined by "/".</summary>
    public string FullName = "";
}

/// <summary>Role classes, each parent before its children; by position.</summary>
public class ESRoleClasses : List<ESRoleClassItem>
{
    internal ESRoleClassItem ById(int id) { return Find(c => c.Id == id); }
}

public class ESRoleClassRepo : ESRepoBase
{
    /// <summary>Every role class, parents first, siblings by OrdNum.</summary>
    public ESRoleClasses GetList()
    {
        try
        {
            List<ESRoleClassItem> rows = new List<ESRoleClassItem>();
            using (IESRecordset rs = m_oDba.ExecQuery("select ClassId as Id,ClassName as Name,SuperId,OrdNum from ES_RoleClass order by OrdNum,ClassId"))
            {
                for (; !rs.eof; rs.MoveNext()) rows.Add(ESModelRow.Fill(new ESRoleClassItem(), rs));
            }
            ESRoleClasses l = new ESRoleClasses();
            _Add(rows, 0, l);
            return l;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    private static void _Add(List<ESRoleClassItem> rows, int superId, ESRoleClasses l)
    {
        foreach (ESRoleClassItem c in rows.FindAll(x => x.SuperId == superId))
        {
            ESRoleClassItem p = l.ById(superId);
            c.FullName = p == null ? c.Name : p.FullName + "/" + c.Name;
            l.Add(c);
            _Add(rows, c.Id, l);
        }
    }

    /// <summary>Adds (Id 0; Id is set) or renames/moves a role class.</summary>
    public bool Save(ESRoleClassItem c)
    {
        if (string.IsNullOrEmpty(c.Name))
        {
            SetErr("分类名称不能为空", -1, CESEnum_ErrType.Customed);
            return false;
        }
        cESParams ps = ESUserRepo.Pars("ClassName", ESDataTypes.ESDtString, c.Name, "SuperId", ESDataTypes.ESDtInt4, c.SuperId, "ClassId", ESDataTypes.ESDtInt4, c.Id);
        if (c.Id != 0) return _Exec("update ES_RoleClass set ClassName=?,SuperId=? where ClassId=?", ps);
        if (!_Exec("insert into ES_RoleClass (ClassName,SuperId,OrdNum) values (?,?,999)", ps)) return false;
        using (IESRecordset rs = m_oDba.ExecQuery("select max(ClassId) as Id from ES_RoleClass"))
            c.Id = rs.get_fieldsInt("Id");
        return true;
    }

    /// <summary>Deletes a role class without classes under it; its roles go to its parent.</summary>
    public bool DeleteItem(int id)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select 1 from ES_RoleClass where SuperId=?", ESUserRepo.Pars("SuperId", ESDataTypes.ESDtInt4, id)))
            {
                if (!rs.eof)
                {
                    SetErr("分类下还有分类", -1, CESEnum_ErrType.Customed);
                    return false;
                }
            }
            cESParams ps = ESUserRepo.Pars("ClassId", ESDataTypes.ESDtInt4, id);
            return _Exec("update ES_Role set ClassId=(select SuperId from (select SuperId from ES_RoleClass where ClassId=?) s) where ClassId=?", ESUserRepo.Pars("a", ESDataTypes.ESDtInt4, id, "b", ESDataTypes.ESDtInt4, id))
                && _Exec("delete from ES_RoleClass where ClassId=?", ps);
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    /// <summary>Numbers the classes under superId with these ids (comma-separated) in that order.</summary>
    public bool UpdateSubOrder(int superId, string ids)
    {
        string[] a = ids.Split(',');
        for (int i = 0; i < a.Length; i++)
            if (!_Exec("update ES_RoleClass set OrdNum=? where ClassId=?", ESUserRepo.Pars("OrdNum", ESDataTypes.ESDtInt4, i + 1, "ClassId", ESDataTypes.ESDtInt4, Convert.ToInt32(a[i])))) return false;
        return true;
    }
}

/// <summary>A role group (ES_RoleGroup) and the roles in it (ES_RoleGroupRole).</summary>
public class ESRoleGroup
{
    public int Id;
    public string Name = "";
    public string RoleIds = "";
}

public class ESRoleGroups : List<ESRoleGroup>
{
    /// <summary>The group with this name, Nothing when none.</summary>
    public ESRoleGroup this[string name] { get { return Find(g => g.Name == name); } }
}

public class ESRoleGroupRepo : ESRepoBase
{
    public ESRoleGroups GetList()
    {
        try
        {
            ESRoleGroups l = new ESRoleGroups();
            using (IESRecordset rs = m_oDba.ExecQuery("select GroupId as Id,GroupName as Name from ES_RoleGroup order by GroupName"))
            {
                for (; !rs.eof; rs.MoveNext()) l.Add(ESModelRow.Fill(new ESRoleGroup(), rs));
            }
            foreach (ESRoleGroup g in l)
            {
                using (IESRecordset rs = m_oDba.ExecQuery("select RoleId from ES_RoleGroupRole where GroupId=?", ESUserRepo.Pars("GroupId", ESDataTypes.ESDtInt4, g.Id)))
                {
                    for (; !rs.eof; rs.MoveNext()) g.RoleIds += (g.RoleIds == "" ? "" : ",") + rs.get_fieldsText("RoleId");
                }
            }
            return l;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>Adds (Id 0; Id is set) or renames a role group, with its roles (RoleIds); its name must be unique.</summary>
    public bool Save(ESRoleGroup g)
    {
        if (string.IsNullOrEmpty(g.Name))
        {
            SetErr("角色组名称不能为空", -1, CESEnum_ErrType.Customed);
            return false;
        }
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select GroupId from ES_RoleGroup where GroupName=? and GroupId<>?",
                ESUserRepo.Pars("GroupName", ESDataTypes.ESDtString, g.Name, "GroupId", ESDataTypes.ESDtInt4, g.Id)))
            {
                if (!rs.eof)
                {
                    SetErr("角色组已存在: " + g.Name, -1, CESEnum_ErrType.Customed);
                    return false;
                }
            }
            if (g.Id == 0)
            {
                if (!_Exec("insert into ES_RoleGroup (GroupName) values (?)", ESUserRepo.Pars("GroupName", ESDataTypes.ESDtString, g.Name))) return false;
                using (IESRecordset rs = m_oDba.ExecQuery("select max(GroupId) as Id from ES_RoleGroup"))
                    g.Id = rs.get_fieldsInt("Id");
            }
            else if (!_Exec("update ES_RoleGroup set GroupName=? where GroupId=?", ESUserRepo.Pars("GroupName", ESDataTypes.ESDtString, g.Name, "GroupId", ESDataTypes.ESDtInt4, g.Id))) return false;
            if (!_Exec("delete from ES_RoleGroupRole where GroupId=?", ESUserRepo.Pars("GroupId", ESDataTypes.ESDtInt4, g.Id))) return false;
            foreach (string r in (g.RoleIds ?? "").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
                if (!_Exec("insert into ES_RoleGroupRole (GroupId,RoleId) values (?,?)", ESUserRepo.Pars("GroupId", ESDataTypes.ESDtInt4, g.Id, "RoleId", ESDataTypes.ESDtInt4, Convert.ToInt32(r)))) return false;
            return true;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    public bool Delete(long id)
    {
        cESParams ps = ESUserRepo.Pars("GroupId", ESDataTypes.ESDtInt4, (int)id);
        return _Exec("delete from ES_RoleGroupRole where GroupId=?", ps) && _Exec("delete from ES_RoleGroup where GroupId=?", ps);
    }
}

/// <summary>
/// A role a user holds (ES_UserRole); DeptScope: 0 all departments, 1 the departments DeptIds,
/// 2 the user's own.
/// </summary>
public class ESUserRole
{
    public int UserId;
    public int RoleId;
    public int DeptScope;
    public string DeptIds = "";
    public string DeptNames = "";
    public bool RoleBuiltIn;
}

public class ESUserRoles : List<ESUserRole>
{
}
