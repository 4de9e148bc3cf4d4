using System;
using System.Text;
using System.Xml;
using CLDBCommon;

/// <summary>The Word templates' tables (ES_DtWord, ES_DtWordFld; ES_RttWord places them on a Word template).</summary>
public class ESDBTableWordRepo : ESRepoBase
{
    /// <summary>The tables filter lets through (rtId: those on that Word template), with their fields when withFlds.</summary>
    public ESDBTablesWord GetAll(CESType_FilterTable filter, bool withFlds, bool other = false, bool withStdOnly = false)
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
                    using (IESRecordset rs = m_oDba.ExecQuery("select FldId as Id,FldName as Name,BaseType,DataType,StdId,StdType,StdName from ES_DtWordFld where DtId=?" + (withStdOnly ? " and StdId<>0" : "") + " order by FldId",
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
