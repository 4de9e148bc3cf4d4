using System;
using System.Collections.Generic;
using CLDBCommon;

/// <summary>
/// A Word templates' table placed on a Word template (ES_RttWord): Style (1 a single record, 2 a list),
/// Hidden, Num its order; GrpSpec and OrdSpec "fieldId:ordType,..." its grouping and default order.
/// </summary>
public class ESRtTableWord
{
    public int Id;
    public int DtId;
    public string Name = "";
    public int Style = 1;
    public bool Hidden;
    public int Num;
    public string GrpSpec = "";
    public string OrdSpec = "";
    public ESRtFieldsWord Fields = new ESRtFieldsWord();
}

/// <summary>A field of a placed Word table (Id: its ES_DtWordFld id).</summary>
public class ESRtFieldWord
{
    public int Id;
    public string Name = "";
    public CESEnum_BaseType BaseType = CESEnum_BaseType.esBaseTypeString;
    public ESDataTypes DataType = ESDataTypes.DB_STRING;
}

public class ESRtFieldsWord : ESKeyedList<ESRtFieldWord>
{
    protected override string KeyOf(ESRtFieldWord f) { return f.Name; }
    protected override int IdOf(ESRtFieldWord f) { return f.Id; }
}

public class ESRtTablesWord : ESKeyedList<ESRtTableWord>
{
    protected override string KeyOf(ESRtTableWord t) { return t.Name; }
    protected override int IdOf(ESRtTableWord t) { return t.Id; }

    /// <summary>The field rtfId (its name and types), Nothing when no table has it.</summary>
    public ESDBFieldWord GetFieldNameByRtfId(int rtfId)
    {
        foreach (ESRtTableWord t in m_lItems)
        {
            ESRtFieldWord f = t.Fields.ItemById(rtfId);
            if (f != null) return new ESDBFieldWord { Id = f.Id, Name = f.Name, BaseType = f.BaseType, DataType = f.DataType };
        }
        return null;
    }
}

/// <summary>The Word templates' tables as placed on a Word template (ES_RttWord).</summary>
public class ESRtTableWordRepo : ESRepoBase
{
    /// <summary>The tables of Word template rtId with their fields, in their order.</summary>
    public ESRtTablesWord GetRtTablesOnRt(string rtId)
    {
        try
        {
            ESRtTablesWord ts = new ESRtTablesWord();
            using (IESRecordset rs = m_oDba.ExecQuery("select r.RttId as Id,r.DtId,d.DtName as Name,r.Style,r.Hidden,r.Num,r.GrpSpec,r.OrdSpec from ES_RttWord r join ES_DtWord d on d.DtId=r.DtId where r.RtId=? order by r.Num,r.RttId",
                ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId)))
                for (; !rs.eof; rs.MoveNext()) ts.Add(ESModelRow.Fill(new ESRtTableWord(), rs));
            foreach (ESRtTableWord t in ts)
                using (IESRecordset rs = m_oDba.ExecQuery("select FldId as Id,FldName as Name,BaseType,DataType from ES_DtWordFld where DtId=? order by FldId", ESUserRepo.Pars("DtId", ESDataTypes.ESDtInt4, t.DtId)))
                    for (; !rs.eof; rs.MoveNext()) t.Fields.Add(ESModelRow.Fill(new ESRtFieldWord(), rs));
            return ts;
        }
        catch (Exception ex) { SetErr(ex); return null; }
    }

    /// <summary>Takes table rtt off Word template rtId (within dba's transaction, which it opens).</summary>
    public bool Delete(string rtId, IDBAccessor dba, ESRtTableWord rtt)
    {
        try
        {
            dba.BeginTrans();
            string sql = "delete from ES_RttWord where RtId=? and RttId=?";
            dba.ExecSql(ref sql, ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId, "RttId", ESDataTypes.ESDtInt4, rtt == null ? 0 : rtt.Id));
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>Writes a placed table's style, visibility, order, grouping and default order.</summary>
    public bool Save(ESRtTableWord t)
    {
        return _Exec("update ES_RttWord set Style=?,Hidden=?,Num=?,GrpSpec=?,OrdSpec=? where RttId=?", ESUserRepo.Pars("Style", ESDataTypes.ESDtInt4, t.Style, "Hidden", ESDataTypes.ESDtInt4, t.Hidden ? 1 : 0,
            "Num", ESDataTypes.ESDtInt4, t.Num, "GrpSpec", ESDataTypes.ESDtString, t.GrpSpec ?? "", "OrdSpec", ESDataTypes.ESDtString, t.OrdSpec ?? "", "RttId", ESDataTypes.ESDtInt4, t.Id));
    }
}

/// <summary>A placed Word table's fields: taking one off its grouping and order.</summary>
public class ESRtFieldWordRepo : ESRepoBase
{
    public bool Delete(ESRtTableWord rtt, string fldId, string fldName)
    {
        rtt.GrpSpec = _Drop(rtt.GrpSpec, fldId);
        rtt.OrdSpec = _Drop(rtt.OrdSpec, fldId);
        return _Exec("update ES_RttWord set GrpSpec=?,OrdSpec=? where RttId=?", ESUserRepo.Pars("GrpSpec", ESDataTypes.ESDtString, rtt.GrpSpec, "OrdSpec", ESDataTypes.ESDtString, rtt.OrdSpec, "RttId", ESDataTypes.ESDtInt4, rtt.Id));
    }

    private static string _Drop(string spec, string fld)
    {
        return string.Join(",", new List<string>((spec ?? "").Split(',')).FindAll(s => s != "" && s.Split(':')[0] != fld));
    }
}

/// <summary>The Word templates' tables' fields (ES_DtWordFld).</summary>
public class ESDBFieldWordRepo : ESRepoBase
{
    public bool Delete(int dtId, string fldIds)
    {
        foreach (string id in fldIds.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
            if (!_Exec("delete from ES_DtWordFld where DtId=? and FldId=?", ESUserRepo.Pars("DtId", ESDataTypes.ESDtInt4, dtId, "FldId", ESDataTypes.ESDtInt4, Convert.ToInt32(id))))
                return false;
        return true;
    }

    /// <summary>Takes the data standard off field fldId.</summary>
    public bool RemoveStds(int fldId)
    {
        return _Exec("update ES_DtWordFld set StdId=0,StdType=0,StdName='' where FldId=?", ESUserRepo.Pars("FldId", ESDataTypes.ESDtInt4, fldId));
    }

    /// <summary>Writes a field's name, types and data standard.</summary>
    public bool Save(ESDBFieldWord f)
    {
        return _Exec("update ES_DtWordFld set FldName=?,Hidden=?,BaseType=?,DataType=?,StdId=?,StdType=?,StdName=? where FldId=?", ESUserRepo.Pars("FldName", ESDataTypes.ESDtString, f.Name, "Hidden", ESDataTypes.ESDtInt4, f.Hidden ? 1 : 0,
            "BaseType", ESDataTypes.ESDtInt4, (int)f.BaseType, "DataType", ESDataTypes.ESDtInt4, (int)f.DataType, "StdId", ESDataTypes.ESDtInt4, f.StdId, "StdType", ESDataTypes.ESDtInt4, f.StdType,
            "StdName", ESDataTypes.ESDtString, f.StdName ?? "", "FldId", ESDataTypes.ESDtInt4, f.Id));
    }
}
