using System;
using CLDBCommon;

/// <summary>The banners a user hides (frmDgn_SetBanners): "id,id" in and out, stored as ",id,id,".</summary>
public partial class ESUserRepo
{
    public bool GetHiddenBanners(int userId, ref string ids)
    {
        string s = GetHiddenBanners(userId);
        ids = s.Trim(',');
        return ErrDescription == "";
    }

    public bool SetHiddenBanners(int userId, string ids)
    {
        string s = string.IsNullOrEmpty(ids) ? "" : "," + ids.Trim(',') + ",";
        return _Exec("update ES_User set HiddenBanners=? where UserId=?", Pars("HiddenBanners", ESDataTypes.ESDtString, s, "UserId", ESDataTypes.ESDtInt4, userId));
    }
}

public partial class CESType_wftFld
{
    /// <summary>The template table (ES_Rtt) the field is on.</summary>
    public int RttId;
}
