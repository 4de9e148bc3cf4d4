using System;
using System.Collections.Generic;
using CLDBCommon;

/// <summary>
/// An additional property: a column "[APFn]" added to the users (ES_UserAddPropSetting) or to a data
/// table (ES_AddPropSetting, by DtId), with its data type, default, standard and who may change it.
/// </summary>
public class ESAddPropSetting
{
    public int Id;
    public int DtId;
    public int No;
    public string Name = "";
    public string RealName = "";
    /// <summary>The data type (ESDataDomain id) and its inner type ("nvarchar(50)").</summary>
    public int DataType;
    public string InnerType = "";
    public CESEnum_BaseType BaseType;
    public int L;
    public string DefaultVal = "";
    public int StdId;
    public string StdName = "";
    public bool PersonalCanUpd;
    public bool ShowInList;

    /// <summary>The real name without its quoting: "[APF1]" gives APF1.</summary>
    public string RealName_1 { get { return RealName.Trim('[', ']', '"'); } }
    public bool IsAddPropFld { get { return RealName_1.StartsWith("APF", StringComparison.OrdinalIgnoreCase); } }
}

public class ESAddPropSettings : List<ESAddPropSetting>
{
    public ESAddPropSetting ItemById(int id) { return Find(s => s.Id == id); }
}

public class ESAddPropSettingRepo : ESRepoBase
{
    /// <summary>The users' additional properties, or (isUser false) those of the data table dtId; in order.</summary>
    public ESAddPropSettings GetAll(int dtId = 0, bool isUser = true)
    {
        try
        {
            ESAddPropSettings l = new ESAddPropSettings();
            string sql = isUser ? "select * from ES_UserAddPropSetting order by No,Id" : "select * from ES_AddPropSetting where DtId=? order by No,Id";
            using (IESRecordset rs = m_oDba.ExecQuery(sql, isUser ? null : ESUserRepo.Pars("DtId", ESDataTypes.ESDtInt4, dtId)))
                for (; !rs.eof; rs.MoveNext()) l.Add(ESModelRow.Fill(new ESAddPropSetting(), rs));
            return l;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }
}
