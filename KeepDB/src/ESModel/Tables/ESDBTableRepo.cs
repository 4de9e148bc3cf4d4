using System;
using System.Text;
using CLDBCommon;

/// <summary>
/// The database tables the application defines (ES_Dt, ES_DtFld), and which templates place them
/// (ES_v_RTTS).
/// </summary>
public class ESDBTableRepo : ESRepoBase
{
    private const string cstDtCols = "d.DtId as Id,d.DtName as Name,d.RealName,d.DsId,isnull(s.DsName,'') as FdsName,isnull(s.DbmsType,0) as FdsDbmsType,d.Catalog,d.Schem,d.LinkName,d.IsView,d.BuiltIn,d.Created,d.CanMap,d.CreTime,d.Acl";
    private const string cstFldCols = "FldId as Id,No,FldName as Name,RealName,BaseType,DataType,InnerType,DdId,L,IsPk,NotNull,IsVirtual,Expr,PicType";

    /// <summary>The tables filter lets through, with their fields when withFlds, and the templates placing them when withRts.</summary>
    public ESDBTables GetAll(CESType_FilterTable filter, bool withFlds, bool withRts)
    {
        cESParams ps = new cESParams();
        StringBuilder w = new StringBuilder(" where 1=1");
        if (filter != null)
        {
            if (filter.createdOnly) w.Append(" and d.Created=1");
            if (filter.noView) w.Append(" and d.IsView=0");
            if (filter.tableType == 1) w.Append(" and d.DsId=0 and d.BuiltIn=0");
            if (filter.tableType == 2) w.Append(" and d.BuiltIn=1");
            if (filter.tableType == 3) w.Append(" and d.DsId<>0");
            if (!string.IsNullOrEmpty(filter.fdsName))
            {
                w.Append(" and s.DsName=?");
                ps.SetValue(-1, "DsName", filter.fdsName, ESDataTypes.ESDtString);
            }
            if (!string.IsNullOrEmpty(filter.rtId))
            {
                w.Append(" and d.DtId in (select DtId from ES_Rtt where RtId=?)");
                ps.SetValue(-1, "RtId", filter.rtId, ESDataTypes.ESDtString);
            }
            if (!string.IsNullOrEmpty(filter.dtNames))
            {
                string[] ns = filter.dtNames.Split(',');
                w.Append(" and d.DtName in (");
                for (int i = 0; i < ns.Length; i++)
                {
                    w.Append(i == 0 ? "?" : ",?");
                    ps.SetValue(-1, "DtName" + i, ns[i].Trim(), ESDataTypes.ESDtString);
                }
                w.Append(")");
            }
        }
        return _GetAll(w.ToString(), ps, withFlds, withRts);
    }

    /// <summary>The created tables and views designer userId may query (0: every table).</summary>
    public ESDBTables GetAllForDesigner_Qry(int userId, bool withFlds) { return ForDesigner(userId, "", withFlds); }

    /// <summary>The created tables (no views) designer userId may write to (0: every table).</summary>
    public ESDBTables GetAllForDesigner_Write(int userId, bool withFlds) { return ForDesigner(userId, " and d.IsView=0", withFlds); }

    /// <summary>The created tables designer userId may map onto templates (0: every table).</summary>
    public ESDBTables GetAllForDesigner_Map(int userId, bool withFlds) { return ForDesigner(userId, " and d.CanMap=1", withFlds); }

    // Acl lists the designers a table is open to as ",id,id,"; empty: every designer.
    private ESDBTables ForDesigner(int userId, string cond, bool withFlds)
    {
        return _GetAll(" where d.Created=1" + cond + " and (?=0 or d.Acl='' or d.Acl like ?)",
            ESUserRepo.Pars("U", ESDataTypes.ESDtInt4, userId, "Acl", ESDataTypes.ESDtString, "%," + userId + ",%"), withFlds, false);
    }

    /// <summary>The table with this id (with its fields); Nothing and the error when there is none.</summary>
    public ESDBTable GetOne(int dtId)
    {
        return _GetOne(" where d.DtId=?", ESUserRepo.Pars("DtId", ESDataTypes.ESDtInt4, dtId), true, false);
    }

    /// <summary>The table with this id, with its fields when withFlds and the templates placing it when withRts.</summary>
    public ESDBTable GetOne(int dtId, bool withFlds, bool withRts = false, bool other = false)
    {
        return _GetOne(" where d.DtId=?", ESUserRepo.Pars("DtId", ESDataTypes.ESDtInt4, dtId), withFlds, withRts);
    }

    /// <summary>
    /// The backup table of t: its name with "_bak", the rows taken out of t kept there with their
    /// row number _rn, record id _rcId and the time _ct they were kept.
    /// </summary>
    public static string BakName(ESDBTable t) { return (t.RealName == "" ? t.Name : t.RealName) + "_bak"; }

    /// <summary>Empties the backup table of t.</summary>
    public bool DelBakData(ESDBTable t) { return _Exec("delete from [" + BakName(t) + "]", null); }

    /// <summary>Deletes the backup rows of t kept before the time before.</summary>
    public bool DelBakData(ESDBTable t, DateTime before)
    {
        return _Exec("delete from [" + BakName(t) + "] where _ct<?", ESUserRepo.Pars("ct", ESDataTypes.esDateTime, before));
    }

    /// <summary>Deletes the backup row of t that row holds (column, value); by its row number _rn when it is given.</summary>
    public bool DelBakData(ESDBTable t, System.Collections.Generic.Dictionary<string, string> row)
    {
        cESParams ps = new cESParams();
        StringBuilder w = new StringBuilder(" where 1=1");
        foreach (var kv in row)
        {
            if (row.ContainsKey("_rn") && kv.Key != "_rn") continue;
            w.Append(" and [" + kv.Key.Replace("]", "") + "]=?");
            ps.SetValue(-1, "c" + ps.count, kv.Value, ESDataTypes.ESDtString);
        }
        return _Exec("delete from [" + BakName(t) + "]" + w, ps);
    }

    /// <summary>The table of this name; Nothing and the error when there is none.</summary>
    public ESDBTable GetOne(string name, bool withFlds, bool withRts = false, bool other = false)
    {
        return _GetOne(" where d.DtName=?", ESUserRepo.Pars("DtName", ESDataTypes.ESDtString, name), withFlds, withRts);
    }

    private ESDBTable _GetOne(string where, cESParams ps, bool withFlds, bool withRts)
    {
        ESDBTables ts = _GetAll(where, ps, withFlds, withRts);
        if (ts == null) return null;
        if (ts.Count == 0)
        {
            SetErr("数据表不存在", CESEnum_ErrType.Customed);
            return null;
        }
        return ts[0];
    }

    private object Scalar(string sql, cESParams ps)
    {
        using (IESRecordset rs = m_oDba.ExecQuery(sql, ps)) return rs.eof || rs.get_fields(0) is DBNull ? null : rs.get_fields(0);
    }

    private ESDBTables _GetAll(string where, cESParams ps, bool withFlds, bool withRts)
    {
        try
        {
            ESDBTables ts = new ESDBTables();
            using (IESRecordset rs = m_oDba.ExecQuery("select " + cstDtCols + " from ES_Dt d left join ES_DataSource s on s.DsId=d.DsId" + where + " order by d.DtName", ps))
                for (; !rs.eof; rs.MoveNext())
                    ts.Add(ESModelRow.Fill(new ESDBTable(), rs));
            foreach (ESDBTable t in ts)
            {
                cESParams p = ESUserRepo.Pars("DtId", ESDataTypes.ESDtInt4, t.Id);
                if (withFlds)
                    using (IESRecordset rs = m_oDba.ExecQuery("select " + cstFldCols + " from ES_DtFld where DtId=? order by No,FldId", p))
                        for (; !rs.eof; rs.MoveNext())
                            t.Fields.Add(ESModelRow.Fill(new ESDBField(), rs));
                if (withRts)
                    using (IESRecordset rs = m_oDba.ExecQuery("select distinct r.RtId,o.Name from ES_Rtt r left join ES_Tmp m on m.RtId=r.RtId left join ES_Obj o on o.ObjId=m.ObjId where r.DtId=?", p))
                        for (; !rs.eof; rs.MoveNext())
                        {
                            t.MapByRtIds += (t.MapByRtIds == "" ? "" : ",") + rs.get_fieldsText("RtId");
                            t.MapByRtNames += (t.MapByRtNames == "" ? "" : ",") + rs.get_fieldsText("Name");
                        }
                if (t.IsView)
                    for (object c = Scalar("select ClassId from ES_View where Name=?", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, t.Name)); c != null && Convert.ToInt32(c) > 0;
                         c = Scalar("select SuperId from ES_ViewClass where Id=?", ESUserRepo.Pars("Id", ESDataTypes.ESDtInt4, Convert.ToInt32(c))))
                        t.ViewClassPath += (t.ViewClassPath == "" ? "." : "") + c + ".";
            }
            return ts;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>Whether a table of this name is defined.</summary>
    /// <summary>Whether the tables all lie in one linked server (LinkName), so one openquery can read them.</summary>
    public bool CheckCanUseOpenquery(ESDBTables dts)
    {
        string link = null;
        foreach (ESDBTable t in dts)
        {
            if (t.LinkName == "" || (link != null && link != t.LinkName)) return false;
            link = t.LinkName;
        }
        return link != null;
    }

    /// <summary>The tables a CAD document's XML names (&lt;table name=".."/&gt; elements), with their fields.</summary>
    public ESDBTables GetAllFromXml(string caxXml, string other, bool withRts)
    {
        ESDBTables l = new ESDBTables();
        System.Xml.XmlDocument d = new System.Xml.XmlDocument();
        d.LoadXml(caxXml);
        foreach (System.Xml.XmlElement e in d.SelectNodes("//table[@name]"))
        {
            ESDBTable t = GetOne(e.GetAttribute("name"), true, withRts);
            if (t == null) return null;
            l.Add(t);
        }
        return l;
    }

    public bool CheckDtExist(string dtName)
    {
        using (IESRecordset rs = m_oDba.ExecQuery("select DtId from ES_Dt where DtName=?", ESUserRepo.Pars("DtName", ESDataTypes.ESDtString, dtName)))
            return !rs.eof;
    }

    /// <summary>
    /// Removes the table definition and its fields, dropping the real table when it was created;
    /// refused while a template places the table.
    /// </summary>
    public bool Delete(int dtId)
    {
        ESDBTable t = GetOne(dtId);
        if (t == null) return false;
        using (IESRecordset rs = m_oDba.ExecQuery("select RtId from ES_Rtt where DtId=?", ESUserRepo.Pars("DtId", ESDataTypes.ESDtInt4, dtId)))
            if (!rs.eof)
            {
                SetErr("数据表" + t.Name + "已用于模板" + rs.get_fieldsText("RtId") + "，不能删除", CESEnum_ErrType.Customed);
                return false;
            }
        cESParams ps = ESUserRepo.Pars("DtId", ESDataTypes.ESDtInt4, dtId);
        if (t.Created && t.DsId == 0 && !t.IsView && !_Exec("drop table [" + (t.RealName == "" ? t.Name : t.RealName) + "]", null)) return false;
        return _Exec("delete from ES_DtFld where DtId=?", ps) && _Exec("delete from ES_Dt where DtId=?", ps);
    }
}
