using System;
using System.Collections.Generic;
using CLDBCommon;

/// <summary>
/// An attached field of a template's table (ES_RttAttchFld): a column the table shows besides its
/// fields, computed from an expression (AttchExpr) or read from another table Dt joined on JoinCond
/// (&lt;joins&gt;&lt;join left="dt.fld" op="=" right="tab.fld"/&gt;...), AttchExpr then "dt.fld".
/// A field bound to one of the table's virtual fields (BindRtfId) fills it and has no name of its own.
/// </summary>
public class ESAttchField
{
    public int Id;
    public string RtId = "";
    public int RttId;
    public CESEnum_AttchFldType AttchType;
    public string Name = "";
    public int BindRtfId;
    public string AttchExpr = "";
    public string Dt = "";
    public string JoinCond = "";
    public int No;
}

/// <summary>The attached fields of the templates' tables (ES_RttAttchFld).</summary>
public class ESAttchFieldRepo : ESRepoBase
{
    private const string cstCols = "Id,RtId,RttId,AttchType,Name,BindRtfId,AttchExpr,Dt,JoinCond,No";

    /// <summary>Reads tab's attached fields, in their order, into tab.AttchFields.</summary>
    public bool GetAll(ESRtTable tab)
    {
        try
        {
            List<ESAttchField> l = new List<ESAttchField>();
            using (IESRecordset rs = m_oDba.ExecQuery("select " + cstCols + " from ES_RttAttchFld where RttId=? order by No,Id", ESUserRepo.Pars("RttId", ESDataTypes.ESDtInt4, tab.Id)))
                for (; !rs.eof; rs.MoveNext()) l.Add(ESModelRow.Fill(new ESAttchField(), rs));
            tab.AttchFields = l;
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>Adds f (its Id set) or keeps its changes.</summary>
    public bool Save(ESAttchField f)
    {
        if (f.Id != 0)
            return _Exec("update ES_RttAttchFld set RtId=?,RttId=?,AttchType=?,Name=?,BindRtfId=?,AttchExpr=?,Dt=?,JoinCond=?,No=? where Id=?", Pars(f, true));
        if (!_Exec("insert into ES_RttAttchFld (RtId,RttId,AttchType,Name,BindRtfId,AttchExpr,Dt,JoinCond,No) values (?,?,?,?,?,?,?,?,?)", Pars(f, false))) return false;
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select max(Id) from ES_RttAttchFld where RttId=?", ESUserRepo.Pars("RttId", ESDataTypes.ESDtInt4, f.RttId)))
                f.Id = rs.get_fieldsInt(0);
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>Replaces the attached fields olds (one join's group) by news, in one transaction.</summary>
    public bool UpdateFlds(List<ESAttchField> olds, List<ESAttchField> news)
    {
        bool intran = false;
        try
        {
            BeginTrans(ref intran);
            foreach (ESAttchField f in olds)
                if (!_Exec("delete from ES_RttAttchFld where Id=?", ESUserRepo.Pars("Id", ESDataTypes.ESDtInt4, f.Id))) return false;
            foreach (ESAttchField f in news)
            {
                f.Id = 0;
                if (!Save(f)) return false;
            }
            return CommitTrans(ref intran);
        }
        catch (Exception ex) { SetErr(ex); return false; }
        finally { EndTrans(intran); }
    }

    private static cESParams Pars(ESAttchField f, bool withId)
    {
        const ESDataTypes S = ESDataTypes.ESDtString, I = ESDataTypes.ESDtInt4;
        cESParams ps = ESUserRepo.Pars("RtId", S, f.RtId ?? "", "RttId", I, f.RttId, "AttchType", I, (int)f.AttchType, "Name", S, f.Name ?? "",
            "BindRtfId", I, f.BindRtfId, "AttchExpr", S, f.AttchExpr ?? "", "Dt", S, f.Dt ?? "", "JoinCond", S, f.JoinCond ?? "", "No", I, f.No);
        if (withId) ps.SetValue(-1, "Id", f.Id, I);
        return ps;
    }
}
