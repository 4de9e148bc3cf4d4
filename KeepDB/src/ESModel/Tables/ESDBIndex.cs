using System;
using System.Collections.Generic;
using System.Linq;
using CLDBCommon;

/// <summary>A key field of an index: the field, its place in the key and its order (1 ascending, 2 descending).</summary>
public class CESType_IdxFld
{
    public int FldId;
    public string FldName = "";
    public int OrderBy = 1;
    public int FldNo;
}

/// <summary>
/// An index (or, IsIndex false, a unique constraint) of a data table, kept in ES_DtIdx and made on
/// the real table. IsChange: to be (re)made on saving; IsDelete: to be dropped.
/// </summary>
public class ESDBIndex
{
    public int Id;
    public int DtId;
    public string DtName = "";
    public string Name = "";
    public bool IsClustered;
    public bool IsUnique;
    public bool IsIndex = true;
    public bool IsChange;
    public bool IsDelete;
    /// <summary>The name it was first listed under: the index designer renames it in place and finds it by that name again.</summary>
    internal string Key;
    private readonly List<CESType_IdxFld> m_lFlds = new List<CESType_IdxFld>();

    public int FldCount { get { return m_lFlds.Count; } }
    public CESType_IdxFld FldItem(int index) { return m_lFlds[index]; }
    public void AddFld(CESType_IdxFld f) { m_lFlds.Add(f); }
    public void ClearFld() { m_lFlds.Clear(); }
}

/// <summary>A table's indexes, by index or by name.</summary>
public class ESDBIndexs : ESKeyedList<ESDBIndex>
{
    protected override string KeyOf(ESDBIndex i) { return i.Key ?? (i.Key = i.Name); }
    protected override int IdOf(ESDBIndex i) { return i.Id; }

    /// <summary>False when another index than name, not being dropped, is clustered: a table has one.</summary>
    public bool CheckClustered(string name)
    {
        return !m_lItems.Any(i => i.IsClustered && !i.IsDelete && !string.Equals(KeyOf(i), name, StringComparison.OrdinalIgnoreCase));
    }

    /// <summary>A name for a new index of table dtName that none of these has: IX_dtName_n.</summary>
    public string GetIdxName(string dtName)
    {
        for (int n = 1; ; n++)
            if (this["IX_" + dtName + "_" + n] == null) return "IX_" + dtName + "_" + n;
    }
}

/// <summary>The indexes of the data tables (ES_DtIdx; key fields "fldId:order" comma-separated) and their making on the real tables.</summary>
public class ESDBIndexRepo : ESRepoBase
{
    /// <summary>The indexes of table dtId; Nothing and the error on failure.</summary>
    public ESDBIndexs GetAll(int dtId, string other)
    {
        try
        {
            ESDBIndexs l = new ESDBIndexs();
            using (IESRecordset rs = m_oDba.ExecQuery("select IdxId as Id,DtId,IdxName as Name,IsClustered,IsUnique,IsIndex,Flds from ES_DtIdx where DtId=? order by IdxId",
                ESUserRepo.Pars("DtId", ESDataTypes.ESDtInt4, dtId)))
                for (; !rs.eof; rs.MoveNext())
                {
                    ESDBIndex i = ESModelRow.Fill(new ESDBIndex(), rs);
                    foreach (string f in rs.get_fieldsText("Flds").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
                    {
                        string[] p = f.Split(':');
                        i.AddFld(new CESType_IdxFld { FldId = int.Parse(p[0]), OrderBy = int.Parse(p[1]), FldNo = i.FldCount + 1 });
                    }
                    l.Add(i);
                }
            foreach (ESDBIndex i in l)
                for (int k = 0; k < i.FldCount; k++)
                    using (IESRecordset rs = m_oDba.ExecQuery("select FldName from ES_DtFld where FldId=?", ESUserRepo.Pars("FldId", ESDataTypes.ESDtInt4, i.FldItem(k).FldId)))
                        if (!rs.eof) i.FldItem(k).FldName = rs.get_fieldsText("FldName");
            return l;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>Drops the indexes marked IsDelete and (re)makes those marked IsChange, on the real table and in ES_DtIdx.</summary>
    public bool Save(ESDBIndexs idxs)
    {
        foreach (ESDBIndex i in idxs)
        {
            if (!i.IsDelete && !i.IsChange) continue;
            string table = RealName(i.DtId);
            if (table == null) return false;
            if (i.Id != 0)
            {
                if (!_Exec("drop index [" + OldName(i.Id) + "] on [" + table + "]", null)) return false;
                if (!_Exec("delete from ES_DtIdx where IdxId=?", ESUserRepo.Pars("IdxId", ESDataTypes.ESDtInt4, i.Id))) return false;
                i.Id = 0;
            }
            if (i.IsDelete) continue;
            List<string> cols = new List<string>(), flds = new List<string>();
            for (int k = 0; k < i.FldCount; k++)
            {
                CESType_IdxFld f = i.FldItem(k);
                cols.Add("[" + f.FldName + "]" + (f.OrderBy == 2 ? " desc" : ""));
                flds.Add(f.FldId + ":" + f.OrderBy);
            }
            string ddl = !i.IsIndex ? "alter table [" + table + "] add constraint [" + i.Name + "] unique (" + string.Join(",", cols) + ")"
                : "create " + (i.IsUnique ? "unique " : "") + "index [" + i.Name + "] on [" + table + "] (" + string.Join(",", cols) + ")";
            if (!_Exec(ddl, null)) return false;
            if (!_Exec("insert into ES_DtIdx (DtId,IdxName,IsClustered,IsUnique,IsIndex,Flds) values (?,?,?,?,?,?)", ESUserRepo.Pars("DtId", ESDataTypes.ESDtInt4, i.DtId,
                "IdxName", ESDataTypes.ESDtString, i.Name, "IsClustered", ESDataTypes.ESDtInt4, i.IsClustered ? 1 : 0, "IsUnique", ESDataTypes.ESDtInt4, i.IsUnique ? 1 : 0,
                "IsIndex", ESDataTypes.ESDtInt4, i.IsIndex ? 1 : 0, "Flds", ESDataTypes.ESDtString, string.Join(",", flds)))) return false;
            i.IsChange = false;
        }
        return true;
    }

    private string RealName(int dtId)
    {
        using (IESRecordset rs = m_oDba.ExecQuery("select DtName,RealName from ES_Dt where DtId=?", ESUserRepo.Pars("DtId", ESDataTypes.ESDtInt4, dtId)))
        {
            if (rs.eof) { SetErr("数据表" + dtId + "不存在", CESEnum_ErrType.Customed); return null; }
            return rs.get_fieldsText("RealName") != "" ? rs.get_fieldsText("RealName") : rs.get_fieldsText("DtName");
        }
    }

    private string OldName(int idxId)
    {
        using (IESRecordset rs = m_oDba.ExecQuery("select IdxName from ES_DtIdx where IdxId=?", ESUserRepo.Pars("IdxId", ESDataTypes.ESDtInt4, idxId)))
            return rs.get_fieldsText("IdxName");
    }
}
