using System;
using System.Collections.Generic;
using CLDBCommon;

/// <summary>
/// A department (ES_Dept). No is its number, SuperNo the number of the department above it;
/// "_root" (the organisation) and "_out" (outer units) stand at the top.
/// </summary>
public class ESDept
{
    public int Id;
    public string No = "";
    public string Name = "";
    public string SuperNo = "";
    public bool IsOuter;
    public bool IsOrg;
    public int OrdNum;
    /// <summary>The names from below the organisation down to this one, joined by "-".</summary>
    public string FullName = "";
}

/// <summary>Departments, each parent before its children; by position or by number.</summary>
public class ESDepts : List<ESDept>
{
    /// <summary>The department with this number, Nothing when none.</summary>
    public ESDept this[string no] { get { return Find(d => d.No == no); } }

    public void Remove(string no)
    {
        RemoveAll(d => d.No == no);
    }
}

/// <summary>
/// The departments (ES_Dept).
/// </summary>
public class ESDeptRepo : ESRepoBase
{
    private const string cstCols = "DeptId as Id,DeptNo as No,DeptName as Name,SuperNo,IsOuter,IsOrg,OrdNum";

    public ESDept GetOne(string no)
    {
        return _GetOne("DeptNo=?", ESUserRepo.Pars("DeptNo", ESDataTypes.ESDtString, no));
    }

    public ESDept GetOne(int id)
    {
        return _GetOne("DeptId=?", ESUserRepo.Pars("DeptId", ESDataTypes.ESDtInt4, id));
    }

    private ESDept _GetOne(string where, cESParams ps)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select " + cstCols + " from ES_Dept where " + where, ps))
            {
                if (rs.eof)
                {
                    SetErr("部门不存在", -1, CESEnum_ErrType.Customed);
                    return null;
                }
                return ESModelRow.Fill(new ESDept(), rs);
            }
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>
    /// The departments under rootIds (ids, comma-separated; themselves included; "" all), parents
    /// first; outer: -1 all, 0 inner only, 1 outer only.
    /// </summary>
    public ESDepts GetList(int outer, string rootIds)
    {
        ESDepts all = _All();
        if (all == null) return null;
        List<string> roots = new List<string>((rootIds ?? "").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries));
        ESDepts l = new ESDepts();
        foreach (ESDept d in all)
        {
            if (outer >= 0 && d.IsOuter != (outer == 1)) continue;
            if (roots.Count > 0 && !_Under(all, d, roots)) continue;
            l.Add(d);
        }
        return l;
    }

    /// <summary>The departments with these ids (comma-separated).</summary>
    public ESDepts GetList(string deptIds)
    {
        ESDepts all = _All();
        if (all == null) return null;
        List<string> ids = new List<string>((deptIds ?? "").Split(','));
        ESDepts l = new ESDepts();
        l.AddRange(all.FindAll(d => ids.Contains(d.Id.ToString())));
        return l;
    }

    private static bool _Under(ESDepts all, ESDept d, List<string> rootIds)
    {
        for (int n = 0; d != null && n < 100; n++, d = all[d.SuperNo])
            if (rootIds.Contains(d.Id.ToString())) return true;
        return false;
    }

    /// <summary>Every department, depth first, siblings by OrdNum then number.</summary>
    private ESDepts _All()
    {
        try
        {
            List<ESDept> rows = new List<ESDept>();
            using (IESRecordset rs = m_oDba.ExecQuery("select " + cstCols + " from ES_Dept order by OrdNum,DeptNo"))
            {
                for (; !rs.eof; rs.MoveNext()) rows.Add(ESModelRow.Fill(new ESDept(), rs));
            }
            ESDepts l = new ESDepts();
            foreach (ESDept d in rows)
                if (d.SuperNo == "" || !rows.Exists(p => p.No == d.SuperNo)) _AddTree(rows, d, l);
            return l;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    private static void _AddTree(List<ESDept> rows, ESDept d, ESDepts l)
    {
        if (l.Contains(d)) return;
        ESDept up = l[d.SuperNo];
        d.FullName = up == null || up.IsOrg ? d.Name : up.FullName + "-" + d.Name;
        l.Add(d);
        foreach (ESDept c in rows.FindAll(x => x.SuperNo == d.No)) _AddTree(rows, c, l);
    }

    /// <summary>Adds (Id 0; Id is set) or updates a department; its number must be unique.</summary>
    public bool Save(ESDept d)
    {
        try
        {
            if (string.IsNullOrEmpty(d.No) || string.IsNullOrEmpty(d.Name))
            {
                SetErr("部门编号和名称不能为空", -1, CESEnum_ErrType.Customed);
                return false;
            }
            using (IESRecordset rs = m_oDba.ExecQuery("select DeptId from ES_Dept where DeptNo=? and DeptId<>?",
                ESUserRepo.Pars("DeptNo", ESDataTypes.ESDtString, d.No, "DeptId", ESDataTypes.ESDtInt4, d.Id)))
            {
                if (!rs.eof)
                {
                    SetErr("部门编号已存在: " + d.No, -1, CESEnum_ErrType.Customed);
                    return false;
                }
            }
            cESParams ps = ESUserRepo.Pars("DeptNo", ESDataTypes.ESDtString, d.No, "DeptName", ESDataTypes.ESDtString, d.Name,
                "SuperNo", ESDataTypes.ESDtString, d.SuperNo ?? "", "IsOuter", ESDataTypes.ESDtInt4, d.IsOuter ? 1 : 0,
                "IsOrg", ESDataTypes.ESDtInt4, d.IsOrg ? 1 : 0, "OrdNum", ESDataTypes.ESDtInt4, d.OrdNum, "DeptId", ESDataTypes.ESDtInt4, d.Id);
            if (d.Id != 0)
                return _Exec("update ES_Dept set DeptNo=?,DeptName=?,SuperNo=?,IsOuter=?,IsOrg=?,OrdNum=? where DeptId=?", ps);
            if (!_Exec("insert into ES_Dept (DeptNo,DeptName,SuperNo,IsOuter,IsOrg,OrdNum) values (?,?,?,?,?,?)", ps)) return false;
            d.Id = GetOne(d.No).Id;
            return true;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    /// <summary>
    /// Deletes the department with this number; the top ones, one with departments under it and
    /// one with users stay.
    /// </summary>
    public bool Delete(string no)
    {
        try
        {
            if (no == "_root" || no == "_out")
            {
                SetErr("不能删除内置部门", -1, CESEnum_ErrType.Customed);
                return false;
            }
            using (IESRecordset rs = m_oDba.ExecQuery("select 1 from ES_Dept where SuperNo=? union all select 1 from ES_User u, ES_Dept d where u.DeptId=d.DeptId and d.DeptNo=?",
                ESUserRepo.Pars("SuperNo", ESDataTypes.ESDtString, no, "DeptNo", ESDataTypes.ESDtString, no)))
            {
                if (!rs.eof)
                {
                    SetErr("部门下还有部门或人员: " + no, -1, CESEnum_ErrType.Customed);
                    return false;
                }
            }
            return _Exec("delete from ES_Dept where DeptNo=?", ESUserRepo.Pars("DeptNo", ESDataTypes.ESDtString, no));
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    /// <summary>Deletes the departments with these numbers, children first; deleted: those that went.</summary>
    public bool Delete_n(string nos, ref string deleted)
    {
        deleted = "";
        string[] a = nos.Split(',');
        for (int i = a.Length - 1; i >= 0; i--)
        {
            if (!Delete(a[i])) continue;
            deleted = deleted == "" ? a[i] : a[i] + "," + deleted;
        }
        if (deleted == "") return false;
        return true;
    }

    /// <summary>Numbers the departments under superNo in the order of nos (comma-separated).</summary>
    public bool UpdateOrderNum(string nos)
    {
        string[] a = nos.Split(',');
        for (int i = 0; i < a.Length; i++)
            if (!_Exec("update ES_Dept set OrdNum=? where DeptNo=?", ESUserRepo.Pars("OrdNum", ESDataTypes.ESDtInt4, i + 1, "DeptNo", ESDataTypes.ESDtString, a[i]))) return false;
        return true;
    }
}
