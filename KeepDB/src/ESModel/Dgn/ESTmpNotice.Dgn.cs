using System;
using CLDBCommon;

/// <summary>A template's notice as frmDgn_TmpNotice edits it: the records its condition picks, shown
/// for ValidDays days after they are made when HasEndTime.</summary>
public partial class ESTmpNotice
{
    public int AppId;
    public string Expr = "";
    public bool HasEndTime;
    public int ValidDays;
}

public partial class ESTmpNoticeRepo
{
    /// <summary>The template's notice; one with an empty RtId when it has none; Nothing on an error.</summary>
    public ESTmpNotice GetOne(string rtId)
    {
        ESTmpNotices l = _List<ESTmpNotices, ESTmpNotice>("select n.RtId,o.Name as RtName,n.AppId,n.Expr,n.HasEndTime,n.ValidDays from ES_TmpNotice n join ES_Tmp t on t.RtId=n.RtId join ES_Obj o on o.ObjId=t.ObjId where n.RtId=?",
            ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId));
        return l == null ? null : l.Count > 0 ? l[0] : new ESTmpNotice();
    }

    /// <summary>False, with the error, when the template already has a notice.</summary>
    public bool CheckUnique(object rtId)
    {
        try
        {
            if (Convert.ToInt32(_Scalar("select count(*) from ES_TmpNotice where RtId=?", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, Convert.ToString(rtId)))) == 0) return true;
            SetErr("该模板已设置公告", CESEnum_ErrType.Customed);
        }
        catch (Exception ex) { SetErr(ex); }
        return false;
    }

    public bool Save(ESTmpNotice n)
    {
        return Delete(n.RtId) && _Exec("insert into ES_TmpNotice (RtId,AppId,Expr,HasEndTime,ValidDays) values (?,?,?,?,?)", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, n.RtId, "AppId", ESDataTypes.ESDtInt4, n.AppId,
            "Expr", ESDataTypes.ESDtString, n.Expr ?? "", "HasEndTime", ESDataTypes.ESDtInt4, n.HasEndTime ? 1 : 0, "ValidDays", ESDataTypes.ESDtInt4, n.ValidDays));
    }

    public bool Delete(string rtId)
    {
        return _Exec("delete from ES_TmpNotice where RtId=?", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rtId));
    }
}
