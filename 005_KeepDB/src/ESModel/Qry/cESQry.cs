using System;
using System.Collections.Generic;
using CLDBCommon;

/// <summary>The errors of the query designer's checks: resource ids of their texts.</summary>
public enum enumQryErrNumber
{
    Obj_NameCanNotEmpty = 53957,
    Obj_NoCanNotEmpty = 53958
}

/// <summary>A field of a custom query (ES_QryFld): DtId the table, FldId the field.</summary>
public class cESQryFld
{
    public string DtId = "";
    public string FldId = "";
    public string FldName = "";
    public string Alias = "";
    public bool Hidden;
    public bool IsFilter;
    public bool IsGrp;
    public int OrdType;
    public CESEnum_BaseType BaseType = CESEnum_BaseType.esBaseTypeString;
    public string DataFormat = "";
    public int StdId;
    /// <summary>What a link column links to (Enum_LinkType); its picture/file kind by BaseType.</summary>
    public int LinkType;
    public CESEnum_SpecialBaseType SpecialBaseType;
}

public class cESQryFlds : List<cESQryFld>
{
    /// <summary>Adds under a name and a field id, as the callers' collections do.</summary>
    public void Add(string name, cESQryFld fld, string fldId) { Add(fld); }
    public cESQryFld ItemById(string fldId) { return Find(f => f.FldId == fldId); }
}

/// <summary>A sub-table of a custom query (ES_QrySubTab) with its fields.</summary>
public class cESQrySubTab
{
    public string DtId = "";
    public string DtName = "";
    public string JoinCond = "";
    public bool IsDistinct;
    public int StdId;
    public cESQryFlds Flds = new cESQryFlds();
    public cESQryFld Fld(int i) { return Flds[i]; }
}

/// <summary>The main table a query reads.</summary>
public class cESQryDs
{
    public string DtId = "";
    public string DtName = "";
}

/// <summary>A custom query (ES_Qry with its ES_Obj row, type 2); queries are known by name.</summary>
public class cESQry
{
    public int ObjId;
    public string Name = "";
    public string No = "";
    public int ClassId;
    public string ClassName = "";
    public string ClassFullName = "";
    public int CreUid;
    public DateTime CreTime;
    public int UpdUid;
    public DateTime UpdTime;
    public bool bExport = true;
    public bool bPrint = true;
    public cESQryDs Ds = new cESQryDs();
    public cESQryFlds Flds = new cESQryFlds();
    public List<cESQrySubTab> SubTabs = new List<cESQrySubTab>();
    public int Id { get { return ObjId; } }
    public int FldCount { get { return Flds.Count; } }
    public int SubTabCount { get { return SubTabs.Count; } }
    public bool HasGrp { get { return Flds.Exists(f => f.IsGrp); } }
    public cESQryFld Fld(int i) { return Flds[i]; }
    public cESQrySubTab GetSubTab(int i) { return SubTabs[i]; }
    /// <summary>The main table's fields the sub-table dtId joins on (named in its JoinCond).</summary>
    public cESQryFlds GetMainTabConfFld(string dtId)
    {
        cESQryFlds l = new cESQryFlds();
        cESQrySubTab t = SubTabs.Find(x => x.DtId == dtId);
        if (t != null) l.AddRange(Flds.FindAll(f => t.JoinCond.Contains(f.FldName)));
        return l;
    }
}

/// <summary>The custom queries (ES_Qry, ES_QryFld, ES_QrySubTab, ES_Obj type 2).</summary>
public class ESQryRepo : ESListRepoBase
{
    private const string cstSel = "select o.ObjId,o.Name,q.QryNo as No,o.ClassId,o.CreUid,o.CreTime,o.UpdUid,o.UpdTime,q.DtId,q.DtName from ES_Qry q join ES_Obj o on o.ObjId=q.ObjId where o.ObjType=2";

    private class Row : cESQry { public string DtId = ""; public string DtName = ""; }

    private cESQry _Get(string where, cESParams ps, bool getFlds)
    {
        Row r = _One<Row>(cstSel + where, ps, "查询不存在");
        if (r == null) return null;
        cESQry q = new cESQry { ObjId = r.ObjId, Name = r.Name, No = r.No, ClassId = r.ClassId, CreUid = r.CreUid, CreTime = r.CreTime, UpdUid = r.UpdUid, UpdTime = r.UpdTime };
        q.Ds.DtId = r.DtId;
        q.Ds.DtName = r.DtName;
        ESTmpClassRepo cr = new ESTmpClassRepo { dba = m_oDba };
        ESTmpClasss cs = cr.GetAll(0);
        ESTmpClass c = cs == null ? null : cs.ItemById(q.ClassId);
        if (c != null) { q.ClassName = c.ClassName; q.ClassFullName = c.FullName; }
        if (!getFlds) return q;
        cESParams p = ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, q.ObjId);
        cESQryFlds all = _List<cESQryFlds, cESQryFld>("select DtId,FldId,FldName,Alias,Hidden,IsFilter,IsGrp,OrdType,BaseType from ES_QryFld where ObjId=? order by FldNo", p);
        q.SubTabs = _List<List<cESQrySubTab>, cESQrySubTab>("select DtId,DtName,JoinCond,IsDistinct from ES_QrySubTab where ObjId=? order by DtId", p);
        if (all == null || q.SubTabs == null) return null;
        foreach (cESQryFld f in all)
        {
            cESQrySubTab s = q.SubTabs.Find(t => t.DtId == f.DtId);
            (s == null ? q.Flds : s.Flds).Add(f);
        }
        return q;
    }

    public cESQry GetOne(string name, bool getFlds, int userId, bool getAcl)
    {
        return _Get(" and o.Name=?", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, name), getFlds);
    }

    public cESQry GetOneByObjId(int objId, bool getFlds)
    {
        return _Get(" and o.ObjId=?", ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, objId), getFlds);
    }

    /// <summary>The queries (as design objects) the filter lets through.</summary>
    public cBOs GetAllForDesigner(CESType_FilterObj filter)
    {
        filter.ObjTypes = ((int)CESEnum_objType.Query).ToString();
        cBORepo r = new cBORepo { dba = m_oDba };
        cBOs l = r.GetAll(filter);
        if (l == null) SetErr(r.ErrDescription);
        return l;
    }

    /// <summary>False, with the reason in msg, when another query has this name or number.</summary>
    /// <summary>
    /// A page of the query's rows (its main table, or the sub-table subDtId), filter an XML filter
    /// of conditions on its fields, dataFilter the node's condition, search a text over filterFlds
    /// (all its fields when empty); rowCount gets their number. withGrp groups by the first field.
    /// </summary>
    public CLDBCommon.IESRecordset GetData(cESQry qry, ref int rowCount, string cols, int pageSize, int pageIndex, string filter, string dataFilter,
        bool withGrp, string sortName, object sortMode, string search, int x, string subDtId, string filterFlds)
    {
        try
        {
            cESQrySubTab sub = string.IsNullOrEmpty(subDtId) || subDtId == "0" ? null : qry.SubTabs.Find(t => t.DtId == subDtId);
            string tab = sub == null ? qry.Ds.DtName : sub.DtName;
            cESQryFlds flds = sub == null ? qry.Flds : sub.Flds;
            cESParams ps = new cESParams();
            string where = " where 1=1" + cGetData.FilterSql(filter, ps) + (string.IsNullOrEmpty(dataFilter) || dataFilter.StartsWith("<") ? cGetData.FilterSql(dataFilter, ps) : " and (" + dataFilter + ")");
            where += cGetData.SearchSql(flds.ConvertAll(f => f.FldName), search, filterFlds, ps);
            string sel = withGrp ? "t.[" + flds[0].FldName + "] as GrpName,count(*) as Cnt" : string.Join(",", flds.ConvertAll(f => "t.[" + f.FldName + "] as [" + (f.Alias == "" ? f.FldName : f.Alias) + "]"));
            string from = " from [" + tab + "] t";
            using (IESRecordset rs = m_oDba.ExecQuery("select count(*)" + from + where, ps)) rowCount = rs.eof ? 0 : Convert.ToInt32(rs.get_fields(0));
            string sql = "select " + sel + from + where + (withGrp ? " group by t.[" + flds[0].FldName + "]" : "")
                + (string.IsNullOrEmpty(sortName) ? "" : " order by [" + sortName + "]" + (Convert.ToInt32(sortMode) == 2 ? " desc" : ""))
                + (pageSize > 0 ? " limit " + pageSize + " offset " + (Math.Max(1, pageIndex) - 1) * pageSize : "");
            return m_oDba.ExecQuery(sql, ps);
        }
        catch (Exception ex) { SetErr(ex); return null; }
    }

    public bool CheckUnique(string name, string no, ref string msg)
    {
        try
        {
            if (Convert.ToInt32(_Scalar("select count(*) from ES_Obj where ObjType=2 and Name=?", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, name))) > 0)
                msg = "查询名称已存在";
            else if (no != "" && Convert.ToInt32(_Scalar("select count(*) from ES_Qry where QryNo=?", ESUserRepo.Pars("QryNo", ESDataTypes.ESDtString, no))) > 0)
                msg = "查询编号已存在";
            else return true;
            SetErr(msg, CESEnum_ErrType.Customed);
            return false;
        }
        catch (Exception ex) { SetErr(ex); msg = ex.Message; return false; }
    }

    /// <summary>Adds the query (ObjId 0) or updates it, writing its fields and sub-tables anew.</summary>
    public bool Save(cESQry qry)
    {
        int uid = m_oConnState.loginInfo.userId;
        bool intran = false;
        BeginTrans(ref intran);
        bool ok;
        if (qry.ObjId == 0)
        {
            ok = _Exec("insert into ES_Obj (ObjType,Name,RtId,ClassId,CreUid,CreTime) values (2,?,?,?,?,?)", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, qry.Name, "RtId", ESDataTypes.ESDtString, qry.Ds.DtId, "ClassId", ESDataTypes.ESDtInt4, qry.ClassId, "CreUid", ESDataTypes.ESDtInt4, uid, "CreTime", ESDataTypes.esDateTime, DateTime.Now));
            if (ok) qry.ObjId = Convert.ToInt32(_Scalar("select ObjId from ES_Obj where ObjType=2 and Name=?", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, qry.Name)));
            ok = ok && _Exec("insert into ES_Qry (ObjId) values (?)", ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, qry.ObjId));
        }
        else
            ok = _Exec("update ES_Obj set Name=?,ClassId=?,UpdUid=?,UpdTime=? where ObjId=?", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, qry.Name, "ClassId", ESDataTypes.ESDtInt4, qry.ClassId, "UpdUid", ESDataTypes.ESDtInt4, uid, "UpdTime", ESDataTypes.esDateTime, DateTime.Now, "ObjId", ESDataTypes.ESDtInt4, qry.ObjId));
        cESParams p = ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, qry.ObjId);
        ok = ok && _Exec("update ES_Qry set QryNo=?,DtId=?,DtName=? where ObjId=?", ESUserRepo.Pars("QryNo", ESDataTypes.ESDtString, qry.No, "DtId", ESDataTypes.ESDtString, qry.Ds.DtId, "DtName", ESDataTypes.ESDtString, qry.Ds.DtName, "ObjId", ESDataTypes.ESDtInt4, qry.ObjId))
            && _Exec("delete from ES_QryFld where ObjId=?", p) && _Exec("delete from ES_QrySubTab where ObjId=?", p);
        List<cESQryFld> flds = new List<cESQryFld>(qry.Flds);
        foreach (cESQrySubTab s in qry.SubTabs)
        {
            flds.AddRange(s.Flds);
            ok = ok && _Exec("insert into ES_QrySubTab (ObjId,DtId,DtName,JoinCond,IsDistinct) values (?,?,?,?,?)", ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, qry.ObjId, "DtId", ESDataTypes.ESDtString, s.DtId, "DtName", ESDataTypes.ESDtString, s.DtName, "JoinCond", ESDataTypes.ESDtString, s.JoinCond, "IsDistinct", ESDataTypes.ESDtInt4, s.IsDistinct ? 1 : 0));
        }
        for (int i = 0; ok && i < flds.Count; i++)
        {
            cESQryFld f = flds[i];
            ok = _Exec("insert into ES_QryFld (ObjId,FldNo,DtId,FldId,FldName,Alias,Hidden,IsFilter,IsGrp,OrdType,BaseType) values (?,?,?,?,?,?,?,?,?,?,?)", ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, qry.ObjId, "FldNo", ESDataTypes.ESDtInt4, i + 1, "DtId", ESDataTypes.ESDtString, f.DtId, "FldId", ESDataTypes.ESDtString, f.FldId, "FldName", ESDataTypes.ESDtString, f.FldName, "Alias", ESDataTypes.ESDtString, f.Alias, "Hidden", ESDataTypes.ESDtInt4, f.Hidden ? 1 : 0, "IsFilter", ESDataTypes.ESDtInt4, f.IsFilter ? 1 : 0, "IsGrp", ESDataTypes.ESDtInt4, f.IsGrp ? 1 : 0, "OrdType", ESDataTypes.ESDtInt4, f.OrdType, "BaseType", ESDataTypes.ESDtInt4, (int)f.BaseType));
        }
        if (ok) ok = CommitTrans(ref intran);
        EndTrans(intran);
        return ok;
    }

    /// <summary>Saves a copy of qry under the name newName (its No as set by the caller).</summary>
    public bool CopyNew(cESQry qry, string newName)
    {
        qry.ObjId = 0;
        qry.Name = newName;
        return Save(qry);
    }

    public bool Delete(cESQry qry)
    {
        cESParams p = ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, qry.ObjId);
        bool intran = false;
        BeginTrans(ref intran);
        bool ok = _Exec("delete from ES_QryFld where ObjId=?", p) && _Exec("delete from ES_QrySubTab where ObjId=?", p) && _Exec("delete from ES_Qry where ObjId=?", p) && _Exec("delete from ES_Obj where ObjId=?", p);
        if (ok) ok = CommitTrans(ref intran);
        EndTrans(intran);
        return ok;
    }
}
