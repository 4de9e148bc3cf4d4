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
    /// <summary>The data type (ESDataDomain name) and its inner type ("nvarchar(50)").</summary>
    public string DataType = "";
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

    /// <summary>Adds (Id 0; Id is set) or updates the property on dba, in a transaction the caller commits.</summary>
    public bool Save(ESAddPropSetting p, IDBAccessor dba, bool isUser = true)
    {
        try
        {
            if (!dba.inTrans) dba.BeginTrans();
            string t = isUser ? "ES_UserAddPropSetting" : "ES_AddPropSetting";
            string sql = p.Id == 0
                ? "insert into " + t + " (No,Name,RealName,DataType,InnerType,BaseType,L,DefaultVal,StdId,StdName,PersonalCanUpd,ShowInList" + (isUser ? "" : ",DtId") + ") values (?,?,?,?,?,?,?,?,?,?,?,?" + (isUser ? "" : ",?") + ")"
                : "update " + t + " set No=?,Name=?,RealName=?,DataType=?,InnerType=?,BaseType=?,L=?,DefaultVal=?,StdId=?,StdName=?,PersonalCanUpd=?,ShowInList=? where Id=?";
            List<object> a = new List<object> { "No", ESDataTypes.ESDtInt4, p.No, "Name", ESDataTypes.ESDtString, p.Name ?? "", "RealName", ESDataTypes.ESDtString, p.RealName ?? "",
                "DataType", ESDataTypes.ESDtString, p.DataType ?? "", "InnerType", ESDataTypes.ESDtString, p.InnerType ?? "", "BaseType", ESDataTypes.ESDtInt4, (int)p.BaseType,
                "L", ESDataTypes.ESDtInt4, p.L, "DefaultVal", ESDataTypes.ESDtString, p.DefaultVal ?? "", "StdId", ESDataTypes.ESDtInt4, p.StdId, "StdName", ESDataTypes.ESDtString, p.StdName ?? "",
                "PersonalCanUpd", ESDataTypes.ESDtInt4, p.PersonalCanUpd ? 1 : 0, "ShowInList", ESDataTypes.ESDtInt4, p.ShowInList ? 1 : 0 };
            if (p.Id != 0 || !isUser) a.AddRange(new object[] { "Key", ESDataTypes.ESDtInt4, p.Id == 0 ? p.DtId : p.Id });
            dba.ExecSql(ref sql, ESUserRepo.Pars(a.ToArray()));
            return true;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    /// <summary>Deletes the properties ids (comma-separated) and, for the users, their values (realNames).</summary>
    public bool Delete(string ids, string realNames, bool isUser = true)
    {
        const string cstIn = "concat(',',?,',') like concat('%,',{0},',%')";
        if (isUser && !_Exec("delete from ES_UserAddProp where " + string.Format(cstIn, "replace(replace(PropName,'[',''),']','')"), ESUserRepo.Pars("Names", ESDataTypes.ESDtString, realNames ?? "")))
            return false;
        return _Exec("delete from " + (isUser ? "ES_UserAddPropSetting" : "ES_AddPropSetting") + " where " + string.Format(cstIn, "Id"), ESUserRepo.Pars("Ids", ESDataTypes.ESDtString, ids ?? ""));
    }
}
