using System;
using System.Xml;
using CLDBCommon;

/// <summary>
/// A Word template's tables (ES_RttWord on ES_DtWord, fields ES_DtWordFld) in the form of a template's,
/// as its save-as (frmDgn_TmpWordSaveAs) reads and copies them.
/// </summary>
public partial class ESRtTableRepo
{
    /// <summary>The tables on Word template rtId, the hidden ones too unless excludeHidden (none when rtId is no Word template).</summary>
    private ESRtTables WordTables(string rtId, bool withFlds, bool excludeHidden)
    {
        try
        {
            ESRtTables ts = new ESRtTables();
            using (IESRecordset rs = m_oDba.ExecQuery("select r.RttId as Id,r.RtId,r.DtId,d.DtName as Name,d.DtName as RealName,d.Created,r.Hidden,r.Num,r.Style from ES_RttWord r join ES_DtWord d on d.DtId=r.DtId where r.RtId=?" + (excludeHidden ? " and r.Hidden=0" : "") + " order by r.Num,r.RttId",
                ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId)))
                for (; !rs.eof; rs.MoveNext()) ts.Add(ESModelRow.Fill(new ESRtTable(), rs));
            if (withFlds)
                foreach (ESRtTable t in ts)
                    using (IESRecordset rs = m_oDba.ExecQuery("select FldId as Id,FldName as Name,BaseType from ES_DtWordFld where DtId=? order by FldId", ESUserRepo.Pars("DtId", ESDataTypes.ESDtInt4, t.DtId)))
                        for (; !rs.eof; rs.MoveNext()) t.Fields.Add(ESModelRow.Fill(new ESRtField(), rs));
            return ts;
        }
        catch (Exception ex) { SetErr(ex); return null; }
    }

    /// <summary>
    /// Places the table of xml (an &lt;rtt&gt; of ESRtTable.ToXml; Name its new name) on Word template t.RtId
    /// as a new Word table; created: its real table is to be made too (by FldPropFromSXml, with the fields).
    /// </summary>
    public bool FromXml(XmlElement xml, ESRtTable t, bool created)
    {
        t.Name = xml.GetAttribute("Name");
        t.Style = Convert.ToInt32(xml.GetAttribute("style"));
        t.Hidden = xml.GetAttribute("hidden") == "1";
        t.Created = created;
        cESParams n = ESUserRepo.Pars("DtName", ESDataTypes.ESDtString, t.Name);
        if (!_Exec("insert into ES_DtWord (DtName) values (?)", n)) return false;
        try
        {
            t.DtId = Convert.ToInt32(_Scalar("select DtId from ES_DtWord where DtName=?", n));
            if (!_Exec("insert into ES_RttWord (RtId,DtId,Style,Hidden,Num) select ?,?,?,?,count(*)+1 from ES_RttWord where RtId=?", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, t.RtId, "DtId", ESDataTypes.ESDtInt4, t.DtId,
                "Style", ESDataTypes.ESDtInt4, t.Style, "Hidden", ESDataTypes.ESDtInt4, t.Hidden ? 1 : 0, "RtId2", ESDataTypes.ESDtString, t.RtId))) return false;
            t.Id = Convert.ToInt32(_Scalar("select RttId from ES_RttWord where RtId=? and DtId=?", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, t.RtId, "DtId", ESDataTypes.ESDtInt4, t.DtId)));
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>Gives table t (placed by FromXml) the fields of xml's &lt;rtf&gt;s, then makes its real table when t.Created.</summary>
    public bool FldPropFromSXml(string xml, string folder, ESRtTable t, string other)
    {
        XmlDocument d = new XmlDocument();
        d.LoadXml(xml);
        foreach (XmlElement f in d.DocumentElement.SelectNodes("rtf"))
            if (!_Exec("insert into ES_DtWordFld (DtId,FldName,BaseType) values (?,?,?)", ESUserRepo.Pars("DtId", ESDataTypes.ESDtInt4, t.DtId, "FldName", ESDataTypes.ESDtString, f.GetAttribute("name"),
                "BaseType", ESDataTypes.ESDtInt4, Convert.ToInt32(f.GetAttribute("baseType"))))) return false;
        if (!t.Created) return true;
        ESDBTableWordRepo r = new ESDBTableWordRepo();
        r.dba = m_oDba;
        ESDBTablesWord ts = r.GetAll(new CESType_FilterTable { rtId = t.RtId });
        if (ts == null || !r.Create(ts[t.Name], true)) { SetErr(r.ErrDescription, r.ErrNumber, CESEnum_ErrType.Customed); return false; }
        return true;
    }
}
