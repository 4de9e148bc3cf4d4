using CLDBCommon;

/// <summary>The properties of a field placed on a template (ES_Rtf) that the designer's field dialogs keep.</summary>
public partial class ESRtFieldRepo : ESRepoBase
{
    /// <summary>The fields of every table placed on template rtId; null with the error when they can't be read.</summary>
    public ESRtFields GetAllFldsInTmp(string rtId)
    {
        ESRtTableRepo r = new ESRtTableRepo { dba = m_oDba };
        ESRtTables ts = r.GetRtTablesOnRt(rtId, true);
        if (ts == null) { SetErr(r.ErrDescription, CESEnum_ErrType.Customed); return null; }
        ESRtFields l = new ESRtFields();
        foreach (ESRtTable t in ts) foreach (ESRtField f in t.Fields) l.Add(f);
        return l;
    }

    /// <summary>Keeps f's must-fill condition (f.NotNullCond).</summary>
    public bool SaveNotNullCond(ESRtField f)
    {
        return _Exec("update ES_Rtf set NotNullCond=?,NotNullDistinct=? where RtfId=?", ESUserRepo.Pars("NotNullCond", ESDataTypes.ESDtString, f.NotNullCond.Cond,
            "NotNullDistinct", ESDataTypes.ESDtInt4, f.NotNullCond.Distinct ? 1 : 0, "RtfId", ESDataTypes.ESDtInt4, f.Id));
    }

    /// <summary>Drops f's must-fill condition.</summary>
    public bool RemoveNotNullCond(ESRtField f)
    {
        f.NotNullCond = new ESNotNullCond();
        return SaveNotNullCond(f);
    }

    /// <summary>Keeps f's display format (f.DataFormat, the format XML).</summary>
    public bool SaveDataFormat(ESRtField f)
    {
        return _Exec("update ES_Rtf set DataFormat=? where RtfId=?", ESUserRepo.Pars("DataFormat", ESDataTypes.ESDtString, f.DataFormat ?? "", "RtfId", ESDataTypes.ESDtInt4, f.Id));
    }

    /// <summary>Drops f's display format.</summary>
    public bool RemoveDataFormat(ESRtField f)
    {
        f.DataFormat = "";
        return SaveDataFormat(f);
    }
}
