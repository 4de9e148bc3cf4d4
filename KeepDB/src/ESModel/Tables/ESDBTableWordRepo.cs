using System;
using System.Text;
using System.Xml;
using CLDBCommon;

/// <summary>The Word templates' tables (ES_DtWord, ES_DtWordFld; ES_RttWord places them on a Word template).</summary>
public class ESDBTableWordRepo : ESListRepoBase
{
    /// <summary>The tables filter lets through (rtId: those on that Word template), with their fields when withFlds.</summary>
    public ESDBTablesWord GetAll(CESType_FilterTable filter, bool withFlds = true, bool other = false, bool withStdOnly = false)
    {
        cESParams ps = new cESParams();
        StringBuilder w = new StringBuilder(" where 1=1");
        if (filter != null && !string.IsNullOrEmpty(filter.rtId))
        {
            w.Append(" and DtId in (select DtId from ES_RttWord where RtId=?)");
            ps.SetValue(-1, "RtId", filter.rtId, ESDataTypes.ESDtString);
        }
        if (filter != null && filter.createdOnly) w.Append(" and Created=1");
        try
        {
            ESDBTablesWord ts = new ESDBTablesWord();
            using (IESRecordset rs = m_oDba.ExecQuery("select DtId as Id,DtName as Name,Created from ES_DtWord" + w + " order by DtName", ps))
                for (; !rs.eof; rs.MoveNext())
                    ts.Add(ESModelRow.Fill(new ESDBTableWord(), rs));
            if (withFlds)
                foreach (ESDBTableWord t in ts)
                    using (IESRecordset rs = m_oDba.ExecQuery("select FldId as Id,FldName as Name,BaseType,DataType,StdId,StdType,StdName,Hidden from ES_DtWordFld where DtId=?" + (withStdOnly ? " and StdId<>0" : "") + " order by FldId",
                        ESUserRepo.Pars("DtId", ESDataTypes.ESDtInt4, t.Id)))
                        for (; !rs.eof; rs.MoveNext())
                            t.Fields.Add(ESModelRow.Fill(new ESDBFieldWord(), rs));
            return ts;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>
    /// Places on Word template rtId the tables and fields its document names ("table.field" each),
    /// defining those not yet defined; places and fields it no longer names stay.
    /// </summary>
    public bool PlaceFields(string rtId, System.Collections.Generic.IEnumerable<string> names)
    {
        try
        {
            foreach (string n in names)
            {
                string t = n.Substring(0, n.IndexOf('.')), f = n.Substring(n.IndexOf('.') + 1);
                cESParams tp = ESUserRepo.Pars("DtName", ESDataTypes.ESDtString, t);
                if (_Scalar("select DtId from ES_DtWord where DtName=?", tp) == null && !_Exec("insert into ES_DtWord (DtName) values (?)", tp)) return false;
                int dtId = Convert.ToInt32(_Scalar("select DtId from ES_DtWord where DtName=?", tp));
                cESParams fp = ESUserRepo.Pars("DtId", ESDataTypes.ESDtInt4, dtId, "FldName", ESDataTypes.ESDtString, f);
                if (_Scalar("select FldId from ES_DtWordFld where DtId=? and FldName=?", fp) == null && !_Exec("insert into ES_DtWordFld (DtId,FldName) values (?,?)", fp)) return false;
                cESParams rp = ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId, "DtId", ESDataTypes.ESDtInt4, dtId);
                if (_Scalar("select RttId from ES_RttWord where RtId=? and DtId=?", rp) == null
                    && !_Exec("insert into ES_RttWord (RtId,DtId,Num) select ?,?,count(*)+1 from ES_RttWord where RtId=?", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId, "DtId", ESDataTypes.ESDtInt4, dtId, "RtId2", ESDataTypes.ESDtString, rtId))) return false;
            }
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>Creates the real table of t (its record id RcId and a text column a field), or drops it when !create.</summary>
    public bool Create(ESDBTableWord t, bool create)
    {
        StringBuilder sql = new StringBuilder("create table [" + t.Name + "] (RcId nvarchar(50) not null");
        foreach (ESDBFieldWord f in t.Fields) sql.Append(",[").Append(f.Name).Append("] nvarchar(500) null");
        if (!_Exec(create ? sql.Append(")").ToString() : "drop table [" + t.Name + "]", null)) return false;
        t.Created = create;
        return _Exec("update ES_DtWord set Created=? where DtId=?", ESUserRepo.Pars("Created", ESDataTypes.ESDtInt4, create ? 1 : 0, "DtId", ESDataTypes.ESDtInt4, t.Id));
    }

    /// <summary>Gives table dtId the name name.</summary>
    public bool Rename(int dtId, string name)
    {
        return _Exec("update ES_DtWord set DtName=? where DtId=?", ESUserRepo.Pars("DtName", ESDataTypes.ESDtString, name, "DtId", ESDataTypes.ESDtInt4, dtId));
    }

    /// <summary>Removes the table dtId with its fields and places.</summary>
    public bool Delete(int dtId)
    {
        cESParams ps = ESUserRepo.Pars("DtId", ESDataTypes.ESDtInt4, dtId);
        return _Exec("delete from ES_DtWordFld where DtId=?", ps) && _Exec("delete from ES_RttWord where DtId=?", ps) && _Exec("delete from ES_DtWord where DtId=?", ps);
    }

    /// <summary>Removes the fields fldIds (comma-separated) of table dtId.</summary>
    public bool Delete(int dtId, string fldIds)
    {
        foreach (string id in fldIds.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
            if (!_Exec("delete from ES_DtWordFld where DtId=? and FldId=?", ESUserRepo.Pars("DtId", ESDataTypes.ESDtInt4, dtId, "FldId", ESDataTypes.ESDtInt4, Convert.ToInt32(id))))
                return false;
        return true;
    }

    /// <summary>
    /// Gives the fields of tables the data standards of the &lt;FldStds&gt; under msg (as ToXml_Std writes them),
    /// matched by TableName and FldName; entries of other tables or fields are passed over.
    /// </summary>
    public bool FromXml_Std(XmlElement msg, ESDBTablesWord tables)
    {
        if (msg == null || tables == null) return true;
        foreach (XmlNode n in msg.SelectNodes("FldStds/FldStd"))
        {
            XmlElement e = (XmlElement)n;
            ESDBTableWord t = tables[e.GetAttribute("TableName")];
            ESDBFieldWord f = t == null ? null : t.Fields[e.GetAttribute("FldName")];
            if (f == null) continue;
            f.StdId = Convert.ToInt32(e.GetAttribute("StdId"));
            f.StdType = Convert.ToInt32(e.GetAttribute("StdType"));
            f.StdName = e.GetAttribute("StdName");
            if (!_Exec("update ES_DtWordFld set StdId=?,StdType=?,StdName=? where FldId=?",
                ESUserRepo.Pars("StdId", ESDataTypes.ESDtInt4, f.StdId, "StdType", ESDataTypes.ESDtInt4, f.StdType, "StdName", ESDataTypes.ESDtString, f.StdName, "FldId", ESDataTypes.ESDtInt4, f.Id)))
                return false;
        }
        return true;
    }
}
