using System;
using System.Collections.Generic;
using CLDBCommon;

/// <summary>A notice (ES_Notice): a record RcId of template RtId announced with Title from CreTime for ValidDates days (-1 overdue); IsTmp a draft.</summary>
public class ESNotice
{
    public int Id;
    public string RtId = "";
    public string RcId = "";
    public string Title = "";
    public DateTime CreTime;
    public int ValidDates;
    public bool IsTmp;
}

public class ESNoticeList : List<ESNotice>
{
    public ESNotice Item(int i) { return this[i]; }
}

/// <summary>The notices of the workbench (ES_Notice).</summary>
public class ESNoticeRepo : ESListRepoBase
{
    /// <summary>The notices (isTmp 1: drafts) valid (flag 1), expired (-1: made so, or past their days) or both (0), of template rtId when given; ValidDates -1 for an expired one.</summary>
    public ESNoticeList GetAll(int flag, int isTmp, string rtId)
    {
        string exp = "(ValidDates<0 or (ValidDates>0 and date_add(CreTime, interval ValidDates day)<now()))";
        string sql = "select Id,RtId,RcId,Title,CreTime,case when " + exp + " then -1 else ValidDates end as ValidDates,IsTmp from ES_Notice where IsTmp=?"
            + (flag == 1 ? " and not " + exp : flag == -1 ? " and " + exp : "") + (string.IsNullOrEmpty(rtId) ? "" : " and RtId=?") + " order by CreTime desc";
        cESParams ps = ESUserRepo.Pars("IsTmp", ESDataTypes.ESDtInt4, isTmp);
        if (!string.IsNullOrEmpty(rtId)) ps.SetValue(-1, "RtId", rtId, ESDataTypes.ESDtString);
        return _List<ESNoticeList, ESNotice>(sql, ps);
    }

    /// <summary>The notices ids (type 0, by Id) or drafts (type 1, by RcId) expire now (ValidDates -1).</summary>
    public bool Expire(string ids, int type)
    {
        foreach (string id in ids.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
            if (!_Exec("update ES_Notice set ValidDates=-1 where " + (type == 1 ? "RcId" : "Id") + "=?", ESUserRepo.Pars("Id", ESDataTypes.ESDtString, id))) return false;
        return true;
    }

    /// <summary>Deletes the notices ids (type 0, by Id) or drafts (type 1, by RcId).</summary>
    public bool Delete(string ids, int type)
    {
        foreach (string id in ids.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
            if (!_Exec("delete from ES_Notice where " + (type == 1 ? "RcId" : "Id") + "=?", ESUserRepo.Pars("Id", ESDataTypes.ESDtString, id))) return false;
        return true;
    }
}
