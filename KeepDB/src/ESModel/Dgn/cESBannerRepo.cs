using System;
using CLDBCommon;

/// <summary>The templates, queries and maps a banner shows (ES_BannerItem), keyed "O_" + ObjId.</summary>
public class cESBannerItems : ESKeyedList<cESBannerItem>
{
    protected override string KeyOf(cESBannerItem i) { return "O_" + i.ObjId; }
    protected override int IdOf(cESBannerItem i) { return i.ObjId; }
}

public partial class cESBanner
{
    public cESBannerItems Items = new cESBannerItems();
    public CESEnum_DynamicLayout Layout;
    /// <summary>The data standard a dynamic banner makes its tabs from.</summary>
    public int StdId;
}

/// <summary>
/// A banner of the user's own is a design object (ES_Obj type 8, its ObjId the BannerId), made by a designer;
/// its templates, queries and navigation maps are its items, one of them perhaps the one it starts on (IsStart).
/// </summary>
public partial class cESBannerRepo
{
    /// <summary>The banner with its items; Nothing and the error when there is none.</summary>
    public cESBanner GetOne(int bannerId)
    {
        try
        {
            cESParams p = ESUserRepo.Pars("BannerId", ESDataTypes.ESDtInt4, bannerId);
            cESBanner b;
            using (IESRecordset rs = m_oDba.ExecQuery("select BannerId,BannerName,BuiltIn,BuiltInId,IsDynamic,Layout,StdId from ES_Banner where BannerId=?", p))
            {
                if (rs.eof) { SetErr("栏目不存在", CESEnum_ErrType.Customed); return null; }
                b = ESModelRow.Fill(new cESBanner(), rs);
            }
            using (IESRecordset rs = m_oDba.ExecQuery("select i.ObjId,coalesce(o.Name,'') as ObjName,i.FilterFldId,i.FilterFldName,i.IsStart from ES_BannerItem i left join ES_Obj o on o.ObjId=i.ObjId where i.BannerId=? order by i.OrdNum", p))
                for (; !rs.eof; rs.MoveNext()) b.Items.Add(ESModelRow.Fill(new cESBannerItem(), rs));
            return b;
        }
        catch (Exception ex) { SetErr(ex); return null; }
    }

    /// <summary>A new banner of this session's user (BannerId 0): it gets its id, after the built-in ones.</summary>
    public bool Create(cESBanner b)
    {
        bool intran = false;
        try
        {
            BeginTrans(ref intran);
            int id = Convert.ToInt32(_Scalar("select greatest(coalesce(max(o.ObjId),0),(select coalesce(max(BannerId),0) from ES_Banner))+1 from ES_Obj o", null));
            bool ok = _Exec("insert into ES_Obj (ObjId,ObjType,Name,CreUid,CreTime) values (?,8,?,?,?)", ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, id, "Name", ESDataTypes.ESDtString, b.BannerName,
                    "CreUid", ESDataTypes.ESDtInt4, m_oConnState.loginInfo.userId, "CreTime", ESDataTypes.esDateTime, DateTime.Now))
                && _Exec("insert into ES_Banner (BannerId,BannerName,OrdNum) select ?,?,coalesce(max(OrdNum),0)+1 from ES_Banner", ESUserRepo.Pars("BannerId", ESDataTypes.ESDtInt4, id, "BannerName", ESDataTypes.ESDtString, b.BannerName));
            b.BannerId = id;
            ok = ok && _SaveItems(b) && CommitTrans(ref intran);
            return ok;
        }
        catch (Exception ex) { SetErr(ex); return false; }
        finally { EndTrans(intran); }
    }

    /// <summary>Writes the banner's name, dynamic options and items.</summary>
    public bool Update(cESBanner b)
    {
        bool intran = false;
        BeginTrans(ref intran);
        bool ok = _Exec("update ES_Banner set BannerName=?,IsDynamic=?,Layout=?,StdId=? where BannerId=?", ESUserRepo.Pars("BannerName", ESDataTypes.ESDtString, b.BannerName,
                "IsDynamic", ESDataTypes.ESDtInt4, b.IsDynamic ? 1 : 0, "Layout", ESDataTypes.ESDtInt4, (int)b.Layout, "StdId", ESDataTypes.ESDtInt4, b.StdId, "BannerId", ESDataTypes.ESDtInt4, b.BannerId))
            && _Exec("update ES_Obj set Name=? where ObjType=8 and ObjId=?", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, b.BannerName, "ObjId", ESDataTypes.ESDtInt4, b.BannerId))
            && _SaveItems(b) && CommitTrans(ref intran);
        EndTrans(intran);
        return ok;
    }

    private bool _SaveItems(cESBanner b)
    {
        if (!_Exec("delete from ES_BannerItem where BannerId=?", ESUserRepo.Pars("BannerId", ESDataTypes.ESDtInt4, b.BannerId))) return false;
        int n = 0;
        foreach (cESBannerItem i in b.Items)
            if (!_Exec("insert into ES_BannerItem (BannerId,ObjId,FilterFldId,FilterFldName,OrdNum,IsStart) values (?,?,?,?,?,?)", ESUserRepo.Pars("BannerId", ESDataTypes.ESDtInt4, b.BannerId,
                "ObjId", ESDataTypes.ESDtInt4, i.ObjId, "FilterFldId", ESDataTypes.ESDtString, i.FilterFldId, "FilterFldName", ESDataTypes.ESDtString, i.FilterFldName, "OrdNum", ESDataTypes.ESDtInt4, ++n,
                "IsStart", ESDataTypes.ESDtInt4, i.IsStart ? 1 : 0))) return false;
        return true;
    }
}
