using System;
using System.Collections.Generic;
using System.Globalization;
using System.Text.RegularExpressions;
using CLDBCommon;

/// <summary>
/// The data standards (ES_Std) of one kind T, or of every kind (ESFillStdRepo). A standard's name is
/// unique among all standards; GetOne takes an id or a name.
/// </summary>
public abstract class ESStdRepoBase<T, TList> : ESRepoBase where T : StdBase, new() where TList : ESStdCollection<T>, new()
{
    private const string cstCols = "StdId as Id,Name,StdType,ClassId,DtName,BuiltIn,BuiltInId,OtherCanDesign,CreUid,CreUName,UpdUName,UpdTime,Def,DsId,Style,Pattern,Reuse";

    /// <summary>The kind this repo keeps (Unknown: every kind).</summary>
    protected virtual CESEnum_StdType Kind { get { return new T().StdType; } }

    protected virtual T NewStd(CESEnum_StdType kind) { return new T(); }

    /// <summary>The standards the filter lets through, ordered by name; Nothing and the error on failure.</summary>
    public TList GetAll(CESType_FilterDropdown filter = null)
    {
        filter = filter ?? new CESType_FilterDropdown();
        string where = " where 1=1";
        cESParams ps = new cESParams();
        Action<string, string, ESDataTypes, object> add = (cond, name, type, v) => { where += " and " + cond; ps.SetValue(-1, name, v, type); };
        if (Kind != CESEnum_StdType.Unknown) add("StdType=?", "StdType", ESDataTypes.ESDtInt4, (int)Kind);
        else if (filter.stdType != CESEnum_StdType.Unknown) add(filter.StdTypeIsExcludeFilter ? "StdType<>?" : "StdType=?", "StdType", ESDataTypes.ESDtInt4, (int)filter.stdType);
        if (!string.IsNullOrEmpty(filter.StdTypes)) where += " and StdType in (" + IntList(filter.StdTypes) + ")";
        if (filter.ClassId != 0) add("ClassId=?", "ClassId", ESDataTypes.ESDtInt4, filter.ClassId);
        if (filter.Id != 0) add("StdId=?", "StdId", ESDataTypes.ESDtInt4, filter.Id);
        if (!string.IsNullOrEmpty(filter.Ids)) where += " and StdId in (" + IntList(filter.Ids) + ")";
        if (!string.IsNullOrEmpty(filter.Name)) add("Name=?", "Name", ESDataTypes.ESDtString, filter.Name);
        if (filter.DesignerId != 0) add("(OtherCanDesign=1 or CreUid=?)", "CreUid", ESDataTypes.ESDtInt4, filter.DesignerId);
        return _Query(where + " order by Name", ps);
    }

    /// <summary>The standards the filter lets through (their definitions are read with them).</summary>
    public TList GetAll(CESType_FilterDropdown filter, bool withDetail, bool other = false) { return GetAll(filter); }

    /// <summary>The standard with this id (a number) or else this name; Nothing and the error when there is none.</summary>
    public T GetOne(object key)
    {
        string s = Convert.ToString(key, CultureInfo.InvariantCulture) ?? "";
        int id;
        TList l = null;
        if (int.TryParse(s, out id)) l = _Query(" where StdId=?" + KindCond(), ESUserRepo.Pars("StdId", ESDataTypes.ESDtInt4, id));
        if (l == null || l.Count == 0) l = _Query(" where Name=?" + KindCond(), ESUserRepo.Pars("Name", ESDataTypes.ESDtString, s));
        if (l == null) return null;
        if (l.Count == 0) { SetErr("数据规范不存在: " + s, CESEnum_ErrType.Customed); return null; }
        return l[0];
    }

    /// <summary>True when std's name is not empty and no other standard holds it; else false, the reason in msg.</summary>
    public bool CheckUnique(T std, ref string msg)
    {
        return CheckName(std.Name, std.Id, ref msg);
    }

    /// <summary>True when no standard is named name yet; else false, the reason in msg.</summary>
    public bool CheckExists(string name, ref string msg)
    {
        return CheckName(name, 0, ref msg);
    }

    private bool CheckName(string name, int ownId, ref string msg)
    {
        SetErr("", CESEnum_ErrType.Customed);
        if (string.IsNullOrWhiteSpace(name)) { msg = "数据规范名称不能为空"; return false; }
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select count(*) from ES_Std where Name=? and StdId<>?",
                ESUserRepo.Pars("Name", ESDataTypes.ESDtString, name.Trim(), "StdId", ESDataTypes.ESDtInt4, ownId)))
                if (rs.get_fieldsInt(0) > 0) { msg = "数据规范 " + name.Trim() + " 已存在"; return false; }
            return true;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            msg = ErrDescription;
            return false;
        }
    }

    /// <summary>Adds std as a new standard (its Id set); false, with the error, when the name is taken.</summary>
    public bool Add(T std)
    {
        string msg = "";
        if (!CheckUnique(std, ref msg)) { if (ErrNumber == 0) SetErr(msg, CESEnum_ErrType.Customed); return false; }
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select coalesce(max(StdId),0)+1 from ES_Std"))
                std.Id = rs.get_fieldsInt(0);
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
        std.Name = std.Name.Trim();
        std.UpdTime = DateTime.Now;
        return _Exec("insert into ES_Std (StdId,Name,StdType,ClassId,DtName,BuiltIn,BuiltInId,OtherCanDesign,CreUid,CreUName,UpdUName,UpdTime,Def,DsId,Style,Pattern,Reuse) values (?,?,?,?,?,0,0,?,?,?,?,?,?,?,?,?,?)",
            Values(std));
    }

    /// <summary>Keeps the changes of std (found by its Id); false, with the error, when its name is empty or taken.</summary>
    public bool Update(T std)
    {
        string msg = "";
        if (!CheckUnique(std, ref msg)) { if (ErrNumber == 0) SetErr(msg, CESEnum_ErrType.Customed); return false; }
        std.Name = std.Name.Trim();
        std.UpdTime = DateTime.Now;
        return _Exec("update ES_Std set Name=?,StdType=?,ClassId=?,DtName=?,OtherCanDesign=?,CreUid=?,CreUName=?,UpdUName=?,UpdTime=?,Def=?,DsId=?,Style=?,Pattern=?,Reuse=? where StdId=?",
            Values(std, true));
    }

    /// <summary>A copy of std under its (new) name: added as a new standard.</summary>
    public bool SaveAs(T std)
    {
        std.Id = 0;
        return Add(std);
    }

    /// <summary>Deletes the standard with this id or name; a built-in one stays.</summary>
    public bool Delete(object key)
    {
        T std = GetOne(key);
        if (std == null) return false;
        if (std.BuiltIn) { SetErr("系统内置的数据规范不能删除", CESEnum_ErrType.Customed); return false; }
        return _Exec("delete from ES_Std where StdId=?", ESUserRepo.Pars("StdId", ESDataTypes.ESDtInt4, std.Id));
    }

    private cESParams Values(T std, bool idLast = false)
    {
        ESStdList l = std as ESStdList;
        ESStdTree t = std as ESStdTree;
        ESStdAutoId a = std as ESStdAutoId;
        List<object> v = new List<object>();
        v.AddRange(new object[] { "StdId", ESDataTypes.ESDtInt4, std.Id });
        v.AddRange(new object[] { "Name", ESDataTypes.ESDtString, std.Name, "StdType", ESDataTypes.ESDtInt4, (int)std.StdType,
            "ClassId", ESDataTypes.ESDtInt4, std.ClassId, "DtName", ESDataTypes.ESDtString, std.DtName ?? "",
            "OtherCanDesign", ESDataTypes.ESDtInt4, std.OtherCanDesign ? 1 : 0, "CreUid", ESDataTypes.ESDtInt4, std.CreUid,
            "CreUName", ESDataTypes.ESDtString, std.CreUName ?? "", "UpdUName", ESDataTypes.ESDtString, std.UpdUName ?? "",
            "UpdTime", ESDataTypes.esDateTime, std.UpdTime, "Def", ESDataTypes.ESDtString, std.Def ?? "",
            "DsId", ESDataTypes.ESDtInt4, l == null ? 0 : l.DsId, "Style", ESDataTypes.ESDtInt4, t == null ? 0 : t.Style,
            "Pattern", ESDataTypes.ESDtString, a == null ? "" : a.Pattern ?? "", "Reuse", ESDataTypes.ESDtInt4, a == null ? 0 : a.Reuse });
        if (idLast) { v.RemoveRange(0, 3); v.AddRange(new object[] { "StdId", ESDataTypes.ESDtInt4, std.Id }); }
        return ESUserRepo.Pars(v.ToArray());
    }

    private string KindCond()
    {
        return Kind == CESEnum_StdType.Unknown ? "" : " and StdType=" + (int)Kind;
    }

    /// <summary>"3, 4" as a list of numbers for an in (...) clause; anything else is refused.</summary>
    protected static string IntList(string list)
    {
        List<string> r = new List<string>();
        foreach (string p in list.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
            r.Add(int.Parse(p.Trim(), CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture));
        return r.Count == 0 ? "0" : string.Join(",", r);
    }

    private TList _Query(string where, cESParams ps)
    {
        try
        {
            ESStdClass classes = ESStdClassRepo.Load(m_oDba, CESEnum_StdType.Unknown);
            TList ret = new TList();
            using (IESRecordset rs = m_oDba.ExecQuery("select " + cstCols + " from ES_Std" + where, ps))
            {
                for (; !rs.eof; rs.MoveNext())
                {
                    T std = ESModelRow.Fill(NewStd((CESEnum_StdType)rs.get_fieldsInt("StdType")), rs);
                    ESStdClassItem c = classes.ItemById(std.ClassId);
                    if (c != null) { std.Path = c.Path; std.ClassFullName = c.FullName; }
                    ret.Add(std);
                }
            }
            return ret;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }
}

public class ESStdDropdownRepo : ESStdRepoBase<ESStdDropdown, ESStdDropdowns>
{
    /// <summary>The drop-down's items (Def's lines), one a row in the column Item; dd's error cleared.</summary>
    public IESRecordset Execute(ESStdDropdown dd)
    {
        dd.ErrNumber = 0;
        dd.ErrDescription = "";
        IESRecordset rs = new IESRecordset();
        rs.AddField("Item", ESDataTypes.ESDtString);
        foreach (string item in (dd.Def ?? "").Split(new[] { '\n' }, StringSplitOptions.RemoveEmptyEntries))
            if (item.Trim() != "") rs.AddRow(new object[] { item.Trim() });
        return rs;
    }
}
public class ESStdListRepo : ESStdRepoBase<ESStdList, ESStdLists>
{
    /// <summary>The rows of the list's data table, its fields (Def) under their display names; Nothing and the error on failure.</summary>
    public IESRecordset Execute(ESStdList list)
    {
        try
        {
            List<string> cols = new List<string>();
            object real = _Scalar1("select RealName from ES_Dt where DtName=?", ESUserRepo.Pars("DtName", ESDataTypes.ESDtString, list.DtName));
            // a defined table's fields by their FldId; a table of the system (not in ES_Dt) by the column's place, from 0
            for (int i = 0; i < list.CountListFld; i++)
                cols.Add("[" + (real != null ? _Scalar1("select RealName from ES_DtFld where FldId=?", ESUserRepo.Pars("FldId", ESDataTypes.ESDtInt4, list.ListFld(i).FldId))
                    : _Scalar1("select column_name from information_schema.columns where table_schema=database() and table_name=? and ordinal_position=?",
                        ESUserRepo.Pars("T", ESDataTypes.ESDtString, list.DtName, "P", ESDataTypes.ESDtInt4, list.ListFld(i).FldId + 1))) + "] as [" + list.ListFld(i).DispName + "]");
            if (real == null && !cols.Exists(c => c.StartsWith("[] "))) real = list.DtName;
            if (real == null || cols.Count == 0) { SetErr("列表的数据表或字段不存在: " + list.DtName, CESEnum_ErrType.Customed); return null; }
            return m_oDba.ExecQuery("select " + string.Join(",", cols) + " from [" + real + "]", null);
        }
        catch (Exception ex) { SetErr(ex); return null; }
    }

    private object _Scalar1(string sql, cESParams ps)
    {
        using (IESRecordset rs = m_oDba.ExecQuery(sql, ps)) return rs.eof ? null : rs.get_fields(0);
    }
}

public class ESStdTreeRepo : ESStdRepoBase<ESStdTree, ESStdTrees>
{
    /// <summary>The tree's nodes (Def's lines, a level deeper by each leading tab), one a row in the column Item as
    /// its path from the top, joined by SplitChar.</summary>
    public IESRecordset Execute(ESStdTree tree)
    {
        IESRecordset rs = new IESRecordset();
        rs.AddField("Item", ESDataTypes.ESDtString);
        List<string> path = new List<string>();
        foreach (string line in (tree.Def ?? "").Replace("\r", "").Split('\n'))
        {
            if (line.Trim() == "") continue;
            int level = line.Length - line.TrimStart('\t').Length;
            if (level > path.Count) level = path.Count;
            path.RemoveRange(level, path.Count - level);
            path.Add(line.Trim());
            rs.AddRow(new object[] { string.Join(tree.SplitChar, path) });
        }
        return rs;
    }
}
public class ESStd2dBarCodeRepo : ESStdRepoBase<ESStd2dBarCode, ESStd2dBarCodes> { }

public class ESStdAutoIdRepo : ESStdRepoBase<ESStdAutoId, ESStdAutoIds>
{
    /// <summary>Gives back the numbers record rcId took in session sesId when it was not kept (not saved); a kept record keeps them.</summary>
    public bool FreeOrdered(string rcId, string wiId, string sesId, object other)
    {
        const ESDataTypes S = ESDataTypes.ESDtString;
        return _Exec("delete from ES_StdAutoIdOrder where RcId=? and SesId=? and exists (select 1 from ES_RepCase where RcId=?)", ESUserRepo.Pars("RcId", S, rcId, "SesId", S, sesId, "RcId2", S, rcId))
            && _Exec("update ES_StdAutoIdOrder set RcId='',SesId='' where RcId=? and SesId=?", ESUserRepo.Pars("RcId", S, rcId, "SesId", S, sesId));
    }

    /// <summary>
    /// The next number of auto-id stdId for record rcId (session sesId): its Pattern with today's {yyyy}, {yy},
    /// {mm}, {dd}, each {field} from vars, and the # run the lowest number given back for that prefix, else
    /// the one after the prefix's MaxNum (ES_StdAutoIdMax). The record holds it (its earlier number of this
    /// standard given back) until FreeOrdered; Nothing and the error on failure.
    /// </summary>
    public string Order(int stdId, string rcId, string sesId, IDictionary<string, string> vars)
    {
        const ESDataTypes S = ESDataTypes.ESDtString, I = ESDataTypes.ESDtInt4;
        try
        {
            ESStdAutoId id = GetOne(stdId);
            if (id == null) return null;
            Match num = Regex.Match(id.Pattern ?? "", "#+");
            if (!num.Success) { SetErr("编号格式没有数字部分(#)", -1, CESEnum_ErrType.Customed); return null; }
            Dictionary<string, string> v = new Dictionary<string, string>(vars ?? new Dictionary<string, string>());
            foreach (string d in new[] { "yyyy", "yy", "mm", "dd" }) v[d] = DateTime.Now.ToString(d.Replace('m', 'M'));
            MatchEvaluator part = m => v.ContainsKey(m.Groups[1].Value) ? v[m.Groups[1].Value] : "";
            string prefix = Regex.Replace(id.Pattern.Substring(0, num.Index), @"\{([^}]*)\}", part);
            string postfix = Regex.Replace(id.Pattern.Substring(num.Index + num.Length), @"\{([^}]*)\}", part);
            cESParams key = ESUserRepo.Pars("StdId", I, stdId, "Prefix", S, prefix);
            if (!_Exec("update ES_StdAutoIdOrder set RcId='',SesId='' where StdId=? and RcId=?", ESUserRepo.Pars("StdId", I, stdId, "RcId", S, rcId))) return null;
            int n = 0;
            bool given = false, hasMax = false;
            using (IESRecordset rs = m_oDba.ExecQuery("select min(Num) from ES_StdAutoIdOrder where StdId=? and Prefix=? and RcId=''", key))
                if (given = !rs.eof && !rs.get_fieldIsNull(0)) n = rs.get_fieldsInt(0);
            if (!given)
                using (IESRecordset rs = m_oDba.ExecQuery("select MaxNum from ES_StdAutoIdMax where StdId=? and Prefix=?", key))
                    n = ((hasMax = !rs.eof) ? rs.get_fieldsInt(0) : 0) + 1;
            cESParams held = ESUserRepo.Pars("RcId", S, rcId, "SesId", S, sesId, "StdId", I, stdId, "Prefix", S, prefix, "Num", I, n);
            bool ok = given ? _Exec("update ES_StdAutoIdOrder set RcId=?,SesId=? where StdId=? and Prefix=? and Num=?", held)
                : _Exec(hasMax ? "update ES_StdAutoIdMax set MaxNum=? where StdId=? and Prefix=?" : "insert into ES_StdAutoIdMax (MaxNum,StdId,Prefix) values (?,?,?)", ESUserRepo.Pars("MaxNum", I, n, "StdId", I, stdId, "Prefix", S, prefix))
                  && _Exec("insert into ES_StdAutoIdOrder (RcId,SesId,StdId,Prefix,Num) values (?,?,?,?,?)", held);
            return ok ? prefix + n.ToString().PadLeft(num.Length, '0') + postfix : null;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>The auto-id standards of a class (0: every class) that the user may design.</summary>
    public ESStdAutoIds GetList(int userId, int classId)
    {
        return GetAll(new CESType_FilterDropdown { DesignerId = userId, ClassId = classId });
    }

    /// <summary>
    /// Fills id.IdRecs from the values the template field rtfId holds: those that match id's
    /// Pattern ({yyyy}, {yy}, {mm}, {dd} date parts, a run of # the number), the highest number
    /// per prefix.
    /// </summary>
    public bool GetMaxNumFromFldValue(ESStdAutoId id, string rtfId, string stdId)
    {
        try
        {
            string dt, fld;
            using (IESRecordset rs = m_oDba.ExecQuery("select DtName,FldName from es_v_rtfs where RtfId=?", ESUserRepo.Pars("RtfId", ESDataTypes.ESDtInt4, Convert.ToInt32(rtfId))))
            {
                if (rs.eof) { SetErr("字段不存在", -1, CESEnum_ErrType.Customed); return false; }
                dt = rs.get_fieldsText("DtName");
                fld = rs.get_fieldsText("FldName");
            }
            Match num = Regex.Match(id.Pattern ?? "", "#+");
            if (!num.Success) { SetErr("编号格式没有数字部分(#)", -1, CESEnum_ErrType.Customed); return false; }
            Regex re = new Regex("^(" + PatternRegex(id.Pattern.Substring(0, num.Index)) + ")(\\d+)(" + PatternRegex(id.Pattern.Substring(num.Index + num.Length)) + ")$");
            id.IdRecs.Clear();
            using (IESRecordset rs = m_oDba.ExecQuery("select distinct [" + fld + "] from [" + dt + "] where [" + fld + "] is not null"))
            {
                for (; !rs.eof; rs.MoveNext())
                {
                    Match m = re.Match(rs.get_fieldsText(0));
                    if (!m.Success) continue;
                    CESType_IdRec rec = id.IdRecs.Find(r => r.Prefix == m.Groups[1].Value && r.Postfix == m.Groups[3].Value);
                    if (rec == null) id.IdRecs.Add(rec = new CESType_IdRec { Prefix = m.Groups[1].Value, Postfix = m.Groups[3].Value, NumLen = num.Length });
                    rec.MaxNum = Math.Max(rec.MaxNum, int.Parse(m.Groups[2].Value));
                }
            }
            return true;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    private static string PatternRegex(string part)
    {
        return Regex.Replace(Regex.Escape(part), @"\\\{(yyyy|yy|mm|dd)}", m => m.Groups[1].Value == "yyyy" ? @"\d{4}" : @"\d{2}");
    }

    /// <summary>Keeps id's IdRecs as the numbers taken so far (ES_StdAutoIdMax), so the next number of a prefix follows its MaxNum.</summary>
    public bool InitMax(ESStdAutoId id)
    {
        foreach (CESType_IdRec r in id.IdRecs)
        {
            cESParams ps = ESUserRepo.Pars("StdId", ESDataTypes.ESDtInt4, id.Id, "Prefix", ESDataTypes.ESDtString, r.Prefix);
            if (!_Exec("delete from ES_StdAutoIdMax where StdId=? and Prefix=?", ps)) return false;
            if (!_Exec("insert into ES_StdAutoIdMax (StdId,Prefix,MaxNum) values (?,?,?)",
                ESUserRepo.Pars("StdId", ESDataTypes.ESDtInt4, id.Id, "Prefix", ESDataTypes.ESDtString, r.Prefix, "MaxNum", ESDataTypes.ESDtInt4, r.MaxNum))) return false;
        }
        return true;
    }

    /// <summary>True when a template field (ES_Rtf) uses one of these auto-id standards ("1,2"); false also on failure, with the error.</summary>
    public bool CheckBeenUsed(string stdIds)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select count(*) from ES_Rtf where StdId in (" + IntList(stdIds) + ")"))
                return rs.get_fieldsInt(0) > 0;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }
}

/// <summary>Standards of every kind, each as its kind's class.</summary>
public class ESFillStdRepo : ESStdRepoBase<StdBase, ESFillStds>
{
    protected override CESEnum_StdType Kind { get { return CESEnum_StdType.Unknown; } }

    /// <summary>Where standard stdId is used: the template fields (ES_Rtf, first or further standard) and the Word tables' fields: RtName, DtName, FldName.</summary>
    public IESRecordset GetRefInfo(int stdId)
    {
        try
        {
            return m_oDba.ExecQuery("select coalesce(o.Name,f.RtId) as RtName,d.DtName,fl.FldName from ES_Rtf f join ES_Rtt r on r.RttId=f.RttId join ES_Dt d on d.DtId=r.DtId"
                + " join ES_DtFld fl on fl.FldId=f.FldId left join ES_Tmp t on t.RtId=f.RtId left join ES_Obj o on o.ObjId=t.ObjId where f.StdId=? or f.Stds like ?"
                + " union all select '',w.DtName,wf.FldName from ES_DtWordFld wf join ES_DtWord w on w.DtId=wf.DtId where wf.StdId=? order by 1,2,3",
                ESUserRepo.Pars("StdId", ESDataTypes.ESDtInt4, stdId, "Stds", ESDataTypes.ESDtString, "%\"StdId\":" + stdId + ",%", "StdId2", ESDataTypes.ESDtInt4, stdId));
        }
        catch (Exception ex) { SetErr(ex); return null; }
    }

    /// <summary>The standards of this kind (Unknown: every kind) that no template field (ES_Rtf) or Word table field (ES_DtWordFld) uses.</summary>
    public ESFillStds GetNoRefInfo(CESEnum_StdType stdType)
    {
        ESFillStds all = GetAll(new CESType_FilterDropdown { stdType = stdType });
        if (all == null) return null;
        ESFillStds ret = new ESFillStds();
        try
        {
            List<int> used = new List<int>();
            using (IESRecordset rs = m_oDba.ExecQuery("select StdId from ES_Rtf where StdId<>0 union select StdId from ES_DtWordFld where StdId<>0"))
                for (; !rs.eof; rs.MoveNext()) used.Add(rs.get_fieldsInt(0));
            foreach (StdBase std in all) if (!used.Contains(std.Id)) ret.Add(std);
            return ret;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    protected override StdBase NewStd(CESEnum_StdType kind)
    {
        switch (kind)
        {
            case CESEnum_StdType.Dropdown: return new ESStdDropdown();
            case CESEnum_StdType.List: return new ESStdList();
            case CESEnum_StdType.Tree: return new ESStdTree();
            case CESEnum_StdType.AutoId: return new ESStdAutoId();
            case CESEnum_StdType.BarCode2d: return new ESStd2dBarCode();
            default: return new StdBase { StdType = kind };
        }
    }
}
