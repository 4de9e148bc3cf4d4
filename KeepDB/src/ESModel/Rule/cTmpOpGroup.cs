using System;
using System.Collections.Generic;
using CLDBCommon;

/// <summary>What a sort-field list is for: a rule's query, or a panel's order.</summary>
public enum CesEnum_SortFldUseType { ordRule = 0, ordPanel = 1 }

/// <summary>A rule of an operation group, at place OrdNo.</summary>
public class cTmpOpGroupRule
{
    public int OpGroupId;
    public string RuleId = "";
    public int RuleType;
    public int OrdNo;
    public DateTime UpdTime;
}

public class cTmpOpGroupRules : List<cTmpOpGroupRule> { }

/// <summary>An operation group of a template (ES_TmpOpGroup): rules applied together, in order.</summary>
public class cTmpOpGroup
{
    public int OpGroupId;
    /// <summary>The group's id as the add-in's ribbon names it.</summary>
    public string GroupId { get { return OpGroupId.ToString(); } }
    public string RtId = "";
    public string OpGroupName = "";
    public bool Hide;
    public string FormOp = "";      // one 0/1 a place: where the group's button shows
    public DateTime CreTime;
    public int CreUid;
    public string CreUName = "";
    public DateTime UpdTime;
    public int UpdUid;
    public string UpdUName = "";
    public cTmpOpGroupRules Rules = new cTmpOpGroupRules();
}

/// <summary>The operation groups (ES_TmpOpGroup) and their rules (ES_TmpOpGroupRule).</summary>
public class cTmpOpGroupRepo : ESListRepoBase
{
    /// <summary>The groups of template rtId (opGroupId 0: all) with their rules.</summary>
    public List<cTmpOpGroup> GetAll(string rtId, int opGroupId)
    {
        List<cTmpOpGroup> l = _List<List<cTmpOpGroup>, cTmpOpGroup>("select OpGroupId,RtId,OpGroupName,Hide,FormOp,CreTime,CreUid,CreUName,UpdTime,UpdUid,UpdUName from ES_TmpOpGroup where RtId=? and (?=0 or OpGroupId=?) order by OpGroupId",
            ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId, "G0", ESDataTypes.ESDtInt4, opGroupId, "G", ESDataTypes.ESDtInt4, opGroupId));
        if (l == null) return null;
        foreach (cTmpOpGroup g in l)
        {
            List<cTmpOpGroupRule> r = _List<List<cTmpOpGroupRule>, cTmpOpGroupRule>("select OpGroupId,RuleId,RuleType,OrdNo,UpdTime from ES_TmpOpGroupRule where OpGroupId=? order by OrdNo", ESUserRepo.Pars("G", ESDataTypes.ESDtInt4, g.OpGroupId));
            if (r == null) return null;
            g.Rules.AddRange(r);
        }
        return l;
    }

    /// <summary>True when no other group of the template has the group's name.</summary>
    public bool CheckUnique(cTmpOpGroup g)
    {
        try
        {
            if (_Scalar("select OpGroupId from ES_TmpOpGroup where RtId=? and OpGroupName=? and OpGroupId<>?", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, g.RtId, "N", ESDataTypes.ESDtString, g.OpGroupName, "G", ESDataTypes.ESDtInt4, g.OpGroupId)) == null) return true;
            SetErr("操作组名称已存在: " + g.OpGroupName, -1, CESEnum_ErrType.Customed);
            return false;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>Adds (OpGroupId 0, given a new id) or updates the group, and replaces its rules.</summary>
    public bool Save(cTmpOpGroup g)
    {
        try
        {
            if (g.OpGroupId == 0)
            {
                g.OpGroupId = Convert.ToInt32(_Scalar("select coalesce(max(OpGroupId),0)+1 from ES_TmpOpGroup", null));
                if (!_Exec("insert into ES_TmpOpGroup (OpGroupName,Hide,FormOp,CreTime,CreUid,CreUName,UpdTime,UpdUid,UpdUName,RtId,OpGroupId) values (?,?,?,?,?,?,?,?,?,?,?)", Row(g))) return false;
            }
            else if (!_Exec("update ES_TmpOpGroup set OpGroupName=?,Hide=?,FormOp=?,CreTime=?,CreUid=?,CreUName=?,UpdTime=?,UpdUid=?,UpdUName=?,RtId=? where OpGroupId=?", Row(g))) return false;
            if (!_Exec("delete from ES_TmpOpGroupRule where OpGroupId=?", ESUserRepo.Pars("G", ESDataTypes.ESDtInt4, g.OpGroupId))) return false;
            foreach (cTmpOpGroupRule r in g.Rules)
                if (!_Exec("insert into ES_TmpOpGroupRule (OpGroupId,RuleId,RuleType,OrdNo,UpdTime) values (?,?,?,?,?)", ESUserRepo.Pars("G", ESDataTypes.ESDtInt4, g.OpGroupId,
                    "RuleId", ESDataTypes.ESDtString, r.RuleId, "RuleType", ESDataTypes.ESDtInt4, r.RuleType, "OrdNo", ESDataTypes.ESDtInt4, r.OrdNo, "UpdTime", ESDataTypes.esDateTime, r.UpdTime))) return false;
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    private static cESParams Row(cTmpOpGroup g)
    {
        return ESUserRepo.Pars("N", ESDataTypes.ESDtString, g.OpGroupName, "Hide", ESDataTypes.ESDtInt4, g.Hide ? 1 : 0, "FormOp", ESDataTypes.ESDtString, g.FormOp,
            "CreTime", ESDataTypes.esDateTime, g.CreTime == DateTime.MinValue ? (object)DBNull.Value : g.CreTime, "CreUid", ESDataTypes.ESDtInt4, g.CreUid, "CreUName", ESDataTypes.ESDtString, g.CreUName,
            "UpdTime", ESDataTypes.esDateTime, g.UpdTime == DateTime.MinValue ? (object)DBNull.Value : g.UpdTime, "UpdUid", ESDataTypes.ESDtInt4, g.UpdUid, "UpdUName", ESDataTypes.ESDtString, g.UpdUName, "RtId", ESDataTypes.ESDtString, g.RtId, "G", ESDataTypes.ESDtInt4, g.OpGroupId);
    }

    public bool Delete(int opGroupId)
    {
        cESParams p = ESUserRepo.Pars("G", ESDataTypes.ESDtInt4, opGroupId);
        return _Exec("delete from ES_TmpOpGroupRule where OpGroupId=?", p) && _Exec("delete from ES_TmpOpGroup where OpGroupId=?", ESUserRepo.Pars("G", ESDataTypes.ESDtInt4, opGroupId));
    }
}
