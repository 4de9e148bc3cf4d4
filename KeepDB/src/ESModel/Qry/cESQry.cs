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
    public int DtId;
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
    private int m_iFormatClass;
    /// <summary>The font class of its data format (modFldFormat.CESEnum_FontClass): the class its DataFormat's XML names (root/numeral), else as set.</summary>
    public int FormatClass
    {
        get
        {
            int c = 0;
            if ((DataFormat ?? "").StartsWith("<"))
            {
                System.Xml.XmlDocument x = new System.Xml.XmlDocument();
                x.LoadXml(DataFormat);
                System.Xml.XmlElement n = x.SelectSingleNode("root/numeral") as System.Xml.XmlElement;
                if (n != null) int.TryParse(n.GetAttribute("class"), out c);
            }
            return c != 0 ? c : m_iFormatClass;
        }
        set { m_iFormatClass = value; }
    }
    /// <summary>FldLinks as stored (ES_QryFld.Links, JSON).</summary>
    public string Links = "";
    /// <summary>The templates the column's hyperlink opens.</summary>
    public cQryFldLinks FldLinks = new cQryFldLinks();
    /// <summary>The names of the linked templates, comma-separated.</summary>
    public string GetLinkRtName() { return string.Join(",", FldLinks.ConvertAll(l => l.LinkRtName)); }
}

/// <summary>A template a query column's hyperlink opens, with the condition OpCond and the mapping LinkPara.</summary>
public class cQryFldLink
{
    public string LinkRtId = "";
    public string LinkRtName = "";
    public string OpCond = "";
    public string LinkPara = "";
    public int LinkEditMode;
    public bool LinkIgnoreFill;
    public bool CheckAuth;
    public string LinkToUrl = "";
}

/// <summary>Where a query column's linked template opens (cQryFldLink.LinkEditMode).</summary>
public enum CESEnum_linkOpenType { OT_InCurrent = 0 }

public class cQryFldLinks : List<cQryFldLink> { }

public class cESQryFlds : List<cESQryFld>
{
    /// <summary>Adds under a name and a field id, as the callers' collections do.</summary>
    public void Add(string name, cESQryFld fld, string fldId) { Add(fld); }
    public cESQryFld ItemById(string fldId) { return Find(f => f.FldId == fldId); }
    public cESQryFld this[string fldName] { get { return Find(f => f.FldName == fldName); } }
    public bool ContainsKey(string fldName) { return Exists(f => f.FldName == fldName); }
}

/// <summary>A sub-table of a custom query (ES_QrySubTab) with its fields.</summary>
public class cESQrySubTab
{
    public int DtId;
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
    public int DtId;
    public string DtName = "";
    /// <summary>The condition on the main table's rows (an expression).</summary>
    public string DtFilter = "";
    public bool IsDistinct;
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
    /// <summary>Whether the query lists its rows by the class field(s).</summary>
    public bool HasGrp;
    /// <summary>The reminder: run on Schedule and notify by IM, mail and/or SMS with these texts.</summary>
    public bool AutoRmd, RmdByIm, RmdByMail, RmdBySm;
    public string ImSpec = "", EmailTitle = "", EmailBody = "", SmSpec = "";
    public ESSchedule Schedule = new ESSchedule();
    /// <summary>The users who may design the query (ids and names, comma-separated).</summary>
    public string DesignerIds = "", DesignerNames = "";
    public string CreUName = "", UpdUName = "";
    /// <summary>Who may read, export and print the query's rows (ES_BOAci).</summary>
    public cBOAcl Acl = new cBOAcl();
    public cESQryFld Fld(int i) { return Flds[i]; }
    public cESQrySubTab GetSubTab(int i) { return SubTabs[i]; }
    /// <summary>The main table's fields the sub-table dtId joins on (named in its JoinCond).</summary>
    public cESQryFlds GetMainTabConfFld(int dtId)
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
    private const string cstSel = "select o.ObjId,o.Name,q.QryNo as No,o.ClassId,o.CreUid,o.CreTime,o.UpdUid,o.UpdTime,q.DtId,q.DtName,q.DtFilter,q.IsDistinct,q.HasGrp,q.AutoRmd,q.RmdByIm,q.RmdByMail,q.RmdBySm,q.ImSpec,q.EmailTitle,q.EmailBody,q.SmSpec,q.Schedule as ScheduleJson,"
        + "coalesce(c.UserName,'') as CreUName,coalesce(u.UserName,'') as UpdUName from ES_Qry q join ES_Obj o on o.ObjId=q.ObjId left join ES_User c on c.UserId=o.CreUid left join ES_User u on u.UserId=o.UpdUid where o.ObjType=2";
    private const string cstAci = "select a.Id,case when a.UserId>0 then 1 else 0 end as AuthBy,a.RoleId,coalesce(r.RoleName,'') as RoleName,a.UserId,coalesce(u.UserName,'') as UserName,a.DeptScope,a.DeptIds,a.DeptNames,a.R,a.Prt,a.Export"
        + " from ES_BOAci a left join ES_Role r on r.RoleId=a.RoleId left join ES_User u on u.UserId=a.UserId where a.ObjId=? order by a.Id";

    private class Row : cESQry { public int DtId; public string DtName = ""; public string DtFilter = ""; public bool IsDistinct; public string ScheduleJson = ""; }

    private cESQry _Get(string where, cESParams ps, bool getFlds)
    {
        Row r = _One<Row>(cstSel + where, ps, "查询不存在");
        if (r == null) return null;
        cESQry q = new cESQry { ObjId = r.ObjId, Name = r.Name, No = r.No, ClassId = r.ClassId, CreUid = r.CreUid, CreTime = r.CreTime, UpdUid = r.UpdUid, UpdTime = r.UpdTime,
            CreUName = r.CreUName, UpdUName = r.UpdUName, HasGrp = r.HasGrp, AutoRmd = r.AutoRmd, RmdByIm = r.RmdByIm, RmdByMail = r.RmdByMail, RmdBySm = r.RmdBySm,
            ImSpec = r.ImSpec, EmailTitle = r.EmailTitle, EmailBody = r.EmailBody, SmSpec = r.SmSpec };
        q.Ds.DtId = r.DtId;
        q.Ds.DtName = r.DtName;
        q.Ds.DtFilter = r.DtFilter;
        q.Ds.IsDistinct = r.IsDistinct;
        if (r.ScheduleJson != "") q.Schedule = Newtonsoft.Json.JsonConvert.DeserializeObject<ESSchedule>(r.ScheduleJson);
        if (!GetAcl(q)) return null;
        ESTmpClassRepo cr = new ESTmpClassRepo { dba = m_oDba };
        ESTmpClasss cs = cr.GetAll(0);
        ESTmpClass c = cs == null ? null : cs.ItemById(q.ClassId);
        if (c != null) { q.ClassName = c.ClassName; q.ClassFullName = c.FullName; }
        if (!getFlds) return q;
        cESParams p = ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, q.ObjId);
        cESQryFlds all = _List<cESQryFlds, cESQryFld>("select DtId,FldId,FldName,Alias,Hidden,IsFilter,IsGrp,OrdType,BaseType,DataFormat,StdId,FormatClass,Links,LinkType from ES_QryFld where ObjId=? order by FldNo", p);
        q.SubTabs = _List<List<cESQrySubTab>, cESQrySubTab>("select DtId,DtName,JoinCond,IsDistinct from ES_QrySubTab where ObjId=? order by DtId", p);
        if (all == null || q.SubTabs == null) return null;
        foreach (cESQryFld f in all)
        {
            if (f.Links != "") f.FldLinks = Newtonsoft.Json.JsonConvert.DeserializeObject<cQryFldLinks>(f.Links);
            cESQrySubTab s = q.SubTabs.Find(t => t.DtId == f.DtId);
            (s == null ? q.Flds : s.Flds).Add(f);
        }
        return q;
    }

    public cESQry GetOne(string name, bool getFlds, int userId, bool getAcl)
    {
        return _Get(" and o.Name=?", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, name), getFlds);
    }

    /// <summary>The query of design object objId (the workbench's query node carries it).</summary>
    public cESQry GetOne(int objId, bool getFlds, int userId, bool getAcl)
    {
        return GetOneByObjId(objId, getFlds);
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
            cESQrySubTab sub = string.IsNullOrEmpty(subDtId) || subDtId == "0" ? null : qry.SubTabs.Find(t => t.DtId.ToString() == subDtId);
            string tab = sub == null ? qry.Ds.DtName : sub.DtName;
            cESQryFlds flds = sub == null ? qry.Flds : sub.Flds;
            cESParams ps = new cESParams();
            string where = " where 1=1" + cGetData.FilterSql(filter, ps) + (string.IsNullOrEmpty(dataFilter) || dataFilter.StartsWith("<") ? cGetData.FilterSql(dataFilter, ps) : " and (" + dataFilter + ")");
            where += cGetData.SearchSql(flds.ConvertAll(f => f.FldName), search, filterFlds, ps);
            string sel = withGrp ? "t.[" + flds[0].FldName + "] as GrpName,count(*) as Cnt" : string.Join(",", flds.ConvertAll(f => "t.[" + f.FldName + "] as [" + (f.Alias == "" ? f.FldName : f.Alias) + "]"));
            string from = " from [" + tab + "] t";
            using (IESRecordset rs = m_oDba.ExecQuery("select count(*)" + from + where, ps)) rowCount = rs.eof ? 0 : Convert.ToInt32(rs.get_fields(0));
            string sql = "select " + sel + from + where + (withGrp ? " group by t.[" + flds[0].FldName + "]" : "")
                + (!string.IsNullOrEmpty(sortName) ? " order by [" + sortName + "]" + (Convert.ToInt32(sortMode) == 2 ? " desc" : "")
                   : withGrp || !flds.Exists(f => f.OrdType > 0) ? "" : " order by " + string.Join(",", flds.FindAll(f => f.OrdType > 0).ConvertAll(f => "t.[" + f.FldName + "]" + (f.OrdType == 2 ? " desc" : ""))))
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
            ok = _Exec("insert into ES_Obj (ObjType,Name,RtId,ClassId,CreUid,CreTime) values (2,?,?,?,?,?)", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, qry.Name, "RtId", ESDataTypes.ESDtString, qry.Ds.DtId.ToString(), "ClassId", ESDataTypes.ESDtInt4, qry.ClassId, "CreUid", ESDataTypes.ESDtInt4, uid, "CreTime", ESDataTypes.esDateTime, DateTime.Now));
            if (ok) qry.ObjId = Convert.ToInt32(_Scalar("select ObjId from ES_Obj where ObjType=2 and Name=?", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, qry.Name)));
            // its design object's RtId is its own id, as the designer hands it to GetOne (the workbench gives ObjId too)
            ok = ok && _Exec("update ES_Obj set RtId=ObjId where ObjId=?", ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, qry.ObjId));
            ok = ok && _Exec("insert into ES_Qry (ObjId) values (?)", ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, qry.ObjId));
        }
        else
            ok = _Exec("update ES_Obj set Name=?,ClassId=?,UpdUid=?,UpdTime=? where ObjId=?", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, qry.Name, "ClassId", ESDataTypes.ESDtInt4, qry.ClassId, "UpdUid", ESDataTypes.ESDtInt4, uid, "UpdTime", ESDataTypes.esDateTime, DateTime.Now, "ObjId", ESDataTypes.ESDtInt4, qry.ObjId));
        cESParams p = ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, qry.ObjId);
        ok = ok && _Exec("update ES_Qry set QryNo=?,DtId=?,DtName=?,DtFilter=?,IsDistinct=?,HasGrp=?,AutoRmd=?,RmdByIm=?,RmdByMail=?,RmdBySm=?,ImSpec=?,EmailTitle=?,EmailBody=?,SmSpec=?,Schedule=? where ObjId=?",
            ESUserRepo.Pars("QryNo", ESDataTypes.ESDtString, qry.No, "DtId", ESDataTypes.ESDtInt4, qry.Ds.DtId, "DtName", ESDataTypes.ESDtString, qry.Ds.DtName, "DtFilter", ESDataTypes.ESDtString, qry.Ds.DtFilter,
                "IsDistinct", ESDataTypes.ESDtInt4, qry.Ds.IsDistinct ? 1 : 0, "HasGrp", ESDataTypes.ESDtInt4, qry.HasGrp ? 1 : 0, "AutoRmd", ESDataTypes.ESDtInt4, qry.AutoRmd ? 1 : 0,
                "RmdByIm", ESDataTypes.ESDtInt4, qry.RmdByIm ? 1 : 0, "RmdByMail", ESDataTypes.ESDtInt4, qry.RmdByMail ? 1 : 0, "RmdBySm", ESDataTypes.ESDtInt4, qry.RmdBySm ? 1 : 0,
                "ImSpec", ESDataTypes.ESDtString, qry.ImSpec, "EmailTitle", ESDataTypes.ESDtString, qry.EmailTitle, "EmailBody", ESDataTypes.ESDtString, qry.EmailBody, "SmSpec", ESDataTypes.ESDtString, qry.SmSpec,
                "Schedule", ESDataTypes.ESDtString, Newtonsoft.Json.JsonConvert.SerializeObject(qry.Schedule), "ObjId", ESDataTypes.ESDtInt4, qry.ObjId))
            && SaveAcl(qry) && _Exec("delete from ES_BODesigner where ObjId=?", p)
            && _Exec("delete from ES_QryFld where ObjId=?", p) && _Exec("delete from ES_QrySubTab where ObjId=?", p);
        List<cESQryFld> flds = new List<cESQryFld>(qry.Flds);
        foreach (cESQrySubTab s in qry.SubTabs)
        {
            flds.AddRange(s.Flds);
            ok = ok && _Exec("insert into ES_QrySubTab (ObjId,DtId,DtName,JoinCond,IsDistinct) values (?,?,?,?,?)", ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, qry.ObjId, "DtId", ESDataTypes.ESDtInt4, s.DtId, "DtName", ESDataTypes.ESDtString, s.DtName, "JoinCond", ESDataTypes.ESDtString, s.JoinCond, "IsDistinct", ESDataTypes.ESDtInt4, s.IsDistinct ? 1 : 0));
        }
        foreach (string d in qry.DesignerIds.Split(','))
            if (ok && d != "") ok = _Exec("insert ignore into ES_BODesigner (ObjId,UserId) values (?,?)", ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, qry.ObjId, "UserId", ESDataTypes.ESDtInt4, Convert.ToInt32(d)));
        for (int i = 0; ok && i < flds.Count; i++)
        {
            cESQryFld f = flds[i];
            ok = _Exec("insert into ES_QryFld (ObjId,FldNo,DtId,FldId,FldName,Alias,Hidden,IsFilter,IsGrp,OrdType,BaseType,DataFormat,StdId,FormatClass,Links,LinkType) values (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)", ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, qry.ObjId, "FldNo", ESDataTypes.ESDtInt4, i + 1, "DtId", ESDataTypes.ESDtInt4, f.DtId, "FldId", ESDataTypes.ESDtString, f.FldId, "FldName", ESDataTypes.ESDtString, f.FldName, "Alias", ESDataTypes.ESDtString, f.Alias, "Hidden", ESDataTypes.ESDtInt4, f.Hidden ? 1 : 0, "IsFilter", ESDataTypes.ESDtInt4, f.IsFilter ? 1 : 0, "IsGrp", ESDataTypes.ESDtInt4, f.IsGrp ? 1 : 0, "OrdType", ESDataTypes.ESDtInt4, f.OrdType, "BaseType", ESDataTypes.ESDtInt4, (int)f.BaseType,
                "DataFormat", ESDataTypes.ESDtString, f.DataFormat, "StdId", ESDataTypes.ESDtInt4, f.StdId, "FormatClass", ESDataTypes.ESDtInt4, f.FormatClass, "Links", ESDataTypes.ESDtString, f.FldLinks.Count == 0 ? "" : Newtonsoft.Json.JsonConvert.SerializeObject(f.FldLinks), "LinkType", ESDataTypes.ESDtInt4, f.LinkType));
        }
        if (ok) ok = CommitTrans(ref intran);
        EndTrans(intran);
        return ok;
    }

    private bool GetAcl(cESQry q)
    {
        cESParams p = ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, q.ObjId);
        q.Acl = _List<cBOAcl, cBOAci>(cstAci, p);
        List<cBODesignAci> d = _List<List<cBODesignAci>, cBODesignAci>("select d.UserId as DesignerId,u.UserName as DesignerName from ES_BODesigner d join ES_User u on u.UserId=d.UserId where d.ObjId=? order by d.UserId", p);
        if (q.Acl == null || d == null) return false;
        q.DesignerIds = string.Join(",", d.ConvertAll(x => x.DesignerId.ToString()));
        q.DesignerNames = string.Join(",", d.ConvertAll(x => x.DesignerName));
        return true;
    }

    /// <summary>Writes the query's rights (Acl) anew.</summary>
    private bool SaveAcl(cESQry q)
    {
        bool ok = _Exec("delete from ES_BOAci where ObjId=?", ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, q.ObjId));
        foreach (cBOAci a in q.Acl)
            ok = ok && _Exec("insert into ES_BOAci (ObjId,RoleId,UserId,DeptScope,DeptIds,DeptNames,R,Prt,Export) values (?,?,?,?,?,?,?,?,?)",
                ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, q.ObjId, "RoleId", ESDataTypes.ESDtInt4, a.RoleId, "UserId", ESDataTypes.ESDtInt4, a.UserId, "DeptScope", ESDataTypes.ESDtInt4, (int)a.DeptScope,
                    "DeptIds", ESDataTypes.ESDtString, a.DeptIds, "DeptNames", ESDataTypes.ESDtString, a.DeptNames, "R", ESDataTypes.ESDtInt4, a.R ? 1 : 0, "Prt", ESDataTypes.ESDtInt4, a.Prt ? 1 : 0, "Export", ESDataTypes.ESDtInt4, a.Export ? 1 : 0));
        return ok;
    }

    /// <summary>Saves only the query's rights.</summary>
    public bool UpdateAcl(cESQry qry)
    {
        bool intran = false;
        BeginTrans(ref intran);
        bool ok = SaveAcl(qry);
        if (ok) ok = CommitTrans(ref intran);
        EndTrans(intran);
        return ok;
    }

    /// <summary>Gives qry the rights of the query named fromName (and saves them).</summary>
    public bool CopyAuth(string fromName, cESQry qry)
    {
        cESQry from = GetOne(fromName, false, 0, true);
        if (from == null) return false;
        qry.Acl = from.Acl;
        return qry.ObjId == 0 || UpdateAcl(qry);
    }

    /// <summary>Gives the queries named in toNames (comma-separated) the rights of qry.</summary>
    public bool CopyAuth(cESQry qry, string toNames)
    {
        foreach (string n in toNames.Split(','))
        {
            cESQry to = GetOne(n, false, 0, false);
            if (to == null) return false;
            to.Acl = qry.Acl;
            if (!UpdateAcl(to)) return false;
        }
        return true;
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
        bool ok = _Exec("delete from ES_QryFld where ObjId=?", p) && _Exec("delete from ES_QrySubTab where ObjId=?", p) && _Exec("delete from ES_Qry where ObjId=?", p) && _Exec("delete from ES_Obj where ObjId=?", p)
            && _Exec("delete from ES_BOAci where ObjId=?", p) && _Exec("delete from ES_BODesigner where ObjId=?", p);
        if (ok) ok = CommitTrans(ref intran);
        EndTrans(intran);
        return ok;
    }
}
