using System;
using CLDBCommon;

/// <summary>A placed field's standards (frmDgn_FldStds), the parts of them fields fill, and its hyperlink (frmDgn_FldHpl).</summary>
public partial class ESRtFieldRepo
{
    internal static T FromJson<T>(string json) where T : new()
    {
        return string.IsNullOrEmpty(json) ? new T() : Newtonsoft.Json.JsonConvert.DeserializeObject<T>(json);
    }

    private static string ToJson(object o) { return Newtonsoft.Json.JsonConvert.SerializeObject(o); }

    /// <summary>Keeps f.FldStdList (the first standard also in StdId/StdType/StdName), the parts its fields fill and OpCondSpec.</summary>
    public bool SaveStds(ESRtField f)
    {
        ESRtFldStd first = f.FldStdList.Count == 0 ? new ESRtFldStd() : f.FldStdList[0];
        if (f.FldStdList.Count > 0) { f.StdId = first.StdId; f.StdType = (int)first.StdType; f.StdName = first.StdName; }
        else { f.StdId = 0; f.StdType = 0; f.StdName = ""; }
        ESRtFldStd_BindTos binds = new ESRtFldStd_BindTos();
        binds.AddRange(first.BindList);
        f.FldIdBinds = binds;
        f.HasBindFld = binds.Exists(b => b.BindRtfId != 0);
        return _Exec("update ES_Rtf set StdId=?,StdType=?,StdName=?,Stds=?,Binds=? where RtfId=?", ESUserRepo.Pars("StdId", ESDataTypes.ESDtInt4, f.StdId,
            "StdType", ESDataTypes.ESDtInt4, f.StdType, "StdName", ESDataTypes.ESDtString, f.StdName, "Stds", ESDataTypes.ESDtString, ToJson(f.FldStdList),
            "Binds", ESDataTypes.ESDtString, ToJson(binds), "RtfId", ESDataTypes.ESDtInt4, f.Id));
    }

    /// <summary>Takes f's standards off it.</summary>
    public bool RemoveStds(ESRtField f)
    {
        f.FldStdList = new ESRtFldStds();
        return SaveStds(f);
    }

    /// <summary>Keeps f's hyperlink (LinkType, FldLinks).</summary>
    public bool SaveLink(ESRtField f)
    {
        return _Exec("update ES_Rtf set LinkType=?,Links=? where RtfId=?", ESUserRepo.Pars("LinkType", ESDataTypes.ESDtInt4, f.LinkType,
            "Links", ESDataTypes.ESDtString, ToJson(f.FldLinks), "RtfId", ESDataTypes.ESDtInt4, f.Id));
    }

    /// <summary>Takes f's hyperlink off it.</summary>
    public bool RemoveLink(ESRtField f)
    {
        f.LinkType = 0;
        f.FldLinks = new ESRtFldLinks();
        return SaveLink(f);
    }

    /// <summary>
    /// f.FldIdBinds: a part a line of the definition of standard stdId, each with the field it was bound to
    /// when f held that standard; for an auto-id the parts of its pattern: {field} a form variable (bindable),
    /// {yyyy}, {yy}, {mm}, {dd} a date part (as ESStdAutoIdRepo reads the pattern), # the number, the rest fixed text.
    /// </summary>
    private bool GetParts(ESRtField f, int stdId, bool autoId)
    {
        try
        {
            string def;
            using (IESRecordset rs = m_oDba.ExecQuery("select Def,Pattern from ES_Std where StdId=?", ESUserRepo.Pars("StdId", ESDataTypes.ESDtInt4, stdId)))
            {
                if (rs.eof) { SetErr("数据规范不存在: " + stdId, CESEnum_ErrType.Customed); return false; }
                def = rs.get_fieldsText(autoId ? "Pattern" : "Def");
            }
            ESRtFldStd_BindTos old = f.StdId == stdId ? f.FldIdBinds : new ESRtFldStd_BindTos();
            ESRtFldStd_BindTos parts = new ESRtFldStd_BindTos();
            if (autoId)
                foreach (System.Text.RegularExpressions.Match m in System.Text.RegularExpressions.Regex.Matches(def ?? "", @"\{([^}]*)\}|#+|[^{#]+"))
                {
                    string v = m.Value;
                    int type = v.StartsWith("#") ? (int)CESEnum_IdPartType.Num : !v.StartsWith("{") ? (int)CESEnum_IdPartType.FixText
                        : System.Text.RegularExpressions.Regex.IsMatch(v, "^{(yyyy|yy|mm|dd)}$") ? (int)CESEnum_IdPartType.dateVar : (int)CESEnum_IdPartType.thisCaseVar;
                    parts.Add(new ESRtFldStd_BindTo { PartName = v, Content = type == (int)CESEnum_IdPartType.dateVar ? "4" : m.Groups[1].Success ? m.Groups[1].Value : v, PartType = type, PartId = parts.Count + 1 });
                }
            else
                foreach (string line in (def ?? "").Split(new[] { '\n' }, StringSplitOptions.RemoveEmptyEntries))
                    if (line.Trim() != "") parts.Add(new ESRtFldStd_BindTo { PartName = line.Trim(), Content = line.Trim(), PartId = parts.Count + 1 });
            foreach (ESRtFldStd_BindTo p in parts)
            {
                ESRtFldStd_BindTo o = old.Find(x => x.PartId == p.PartId);
                if (o != null) { p.BindRtfId = o.BindRtfId; p.BindRtfName = o.BindRtfName; }
            }
            f.FldIdBinds = parts;
            f.HasBindFld = parts.Exists(p => p.PartType == (int)CESEnum_IdPartType.thisCaseVar);
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>The parts of auto-id stdIds' pattern into f.FldIdBinds (HasBindFld: one is a form variable).</summary>
    public bool GetIdPart(ESRtField f, string stdIds) { return GetParts(f, Convert.ToInt32(stdIds), true); }

    /// <summary>The parts of 2-D bar code stdIds (its definition, a part a line) into f.FldIdBinds.</summary>
    public bool Get2dBarcodePart(ESRtField f, string stdIds) { return GetParts(f, Convert.ToInt32(stdIds), false); }

    /// <summary>The items an information-collecting device reads (its standard's definition, an item a line) into f.FldIdBinds.</summary>
    public bool GetInfoCollectionPart(ESRtField f, int stdId) { return GetParts(f, stdId, false); }
}
