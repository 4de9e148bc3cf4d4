using System;
using System.Collections.Generic;
using CLDBCommon;

/// <summary>
/// An item of the workbench's tree: a template, query or map the user may use (Id its RtId or ObjId,
/// ItmType "TRWC"/"TRW"/"TR"/"TW" for templates, "V"/"Q" for queries, "W" for Word templates), under
/// its class path MenuPath; in the work-item tree Id is "rtId/tId", Path the template, Name the
/// task, MenuPath the number of items and Menu the state (CESEnum_wiState).
/// </summary>
public class CESType_ESMenuItem
{
    public string Id = "";
    public string Name = "";
    public string Path = "";
    public string MenuPath = "";
    public string ItmType = "";
    public CESEnum_objType ObjType;
    public bool HasGrp;
    public bool IsStart;
    public int Menu;
}

public class cMenus : List<CESType_ESMenuItem>
{
    public CESType_ESMenuItem Item(int i) { return this[i]; }
}

/// <summary>The workbench's menus: the templates and queries a user may use, and the work-item tree.</summary>
public class cMenuRepo : ESListRepoBase
{
    // ES_TmpClass names a class path "a/b" from its SuperId chain (two levels are enough for the tree).
    private const string cstClassPath = "coalesce((select concat(case when p.ClassName is null then '' else concat(p.ClassName,'/') end, c.ClassName) from ES_TmpClass c left join ES_TmpClass p on p.ClassId=c.SuperId where c.ClassId=o.ClassId),'')";

    /// <summary>
    /// The templates the user (or the agent's principal) may fill (ES_v_TmpAcl: his own, his roles', 0 for everyone) and
    /// the custom queries the user, a role of his or everyone may read (ES_BOAci R), in the order of
    /// their design objects, with withMap the navigation maps the user made or may use (ES_BOAci);
    /// a banner of the user's own (bannerId) shows only its items (ES_BannerItem), IsStart the one it starts on.
    /// </summary>
    public cMenus GetAll(int userId, int agentId, bool withMap = true, int bannerId = 0)
    {
        int uid = agentId != 0 ? agentId : userId;
        string inBanner = bannerId > 0 ? " join ES_BannerItem b on b.ObjId=o.ObjId and b.BannerId=?" : "", isStart = bannerId > 0 ? ",b.IsStart" : ",0";
        string sql = "select cast(t.RtId as char) as Id,o.Name," + cstClassPath + " as MenuPath,'TRWC' as ItmType,o.ObjType" + isStart + " as IsStart from ES_Tmp t join ES_Obj o on o.ObjId=t.ObjId" + inBanner
            + " where o.ObjType=1 and exists (select 1 from ES_v_TmpAcl a where a.RtId=t.RtId and a.CanFill=1 and (a.UserId=0 or a.UserId=?))"
            + " union all select cast(o.ObjId as char),o.Name," + cstClassPath + ",'V',o.ObjType" + isStart + " from ES_Obj o" + inBanner + " where o.ObjType=2"
            + " and exists (select 1 from ES_BOAci a where a.ObjId=o.ObjId and a.R=1 and (a.UserId=? or (a.RoleId=0 and a.UserId=0) or a.RoleId in (select RoleId from ES_v_UserRole where UserId=?)))"
            + (withMap ? " union all select cast(o.ObjId as char),o.Name,'','M',o.ObjType" + isStart + " from ES_Obj o" + inBanner + " where o.ObjType=5 and (o.CreUid=? or exists (select 1 from ES_BOAci a where a.ObjId=o.ObjId and a.R=1 and a.UserId in (0,?)))" : "")
            + " order by 1";
        // The parameters in the order their marks stand: each part's banner, then its users.
        cESParams ps = new cESParams();
        string order = "BUBUU" + (withMap ? "BUU" : "");
        for (int i = 0; i < order.Length; i++)
            if (order[i] == 'U') ps.SetValue(-1, "U" + i, uid, ESDataTypes.ESDtInt4, false);
            else if (bannerId > 0) ps.SetValue(-1, "B" + i, bannerId, ESDataTypes.ESDtInt4, false);
        return _List<cMenus, CESType_ESMenuItem>(sql, ps);
    }

    /// <summary>The designer's templates and (with qry) queries, as GetAll lists them for everyone.</summary>
    public cMenus GetAllOfDesigner(int userId, bool qry = false, bool rewrite = false, bool map = false)
    {
        cMenus l = GetAll(userId, 0);
        if (l != null && !qry) l.RemoveAll(m => m.ItmType == "V");
        return l;
    }

    /// <summary>
    /// The work-item tree of a user: per template and task the number of work items in the state
    /// (ToDo/At: waiting or taken; Done: done by the user), filter an extra condition on the items.
    /// </summary>
    public cMenus GetWiTree(int userId, CESEnum_wiState state, int agentId, int pId, string filter, string rtId, int bannerId)
    {
        int uid = agentId != 0 ? agentId : userId;
        cMenus l = new cMenus();
        // Both: the to-do part and the done part.
        if (state != CESEnum_wiState.Done && state != CESEnum_wiState.Completed && !_WiTree(l, CESEnum_wiState.ToDo, uid, "", rtId)) return null;
        if (state != CESEnum_wiState.ToDo && state != CESEnum_wiState.At && state != CESEnum_wiState.Working && !_WiTree(l, CESEnum_wiState.Done, uid, filter, rtId)) return null;
        return l;
    }

    private bool _WiTree(cMenus l, CESEnum_wiState state, int uid, string filter, string rtId)
    {
        bool todo = state == CESEnum_wiState.ToDo;
        string sql = "select concat(w.RtId,'/',w.TId) as Id,t.TName as Name,o.Name as Path,cast(count(*) as char) as MenuPath,? as Menu"
            + " from ES_WorkItem w join ES_wfTask t on t.TId=w.TId join ES_Tmp m on m.RtId=w.RtId join ES_Obj o on o.ObjId=m.ObjId"
            + (todo ? " where w.State1<2 and (w.UserId=? or w.UserId=0)" : " where w.State1=2 and w.DoneBy=?")
            + (string.IsNullOrEmpty(rtId) ? "" : " and w.RtId=?")
            + DateRange("w.DoneTime", filter)
            + " group by w.RtId,w.TId,t.TName,o.Name order by w.RtId,w.TId";
        cESParams ps = ESUserRepo.Pars("Menu", ESDataTypes.ESDtInt4, (int)state, "UserId", ESDataTypes.ESDtInt4, uid);
        if (!string.IsNullOrEmpty(rtId)) ps.SetValue(-1, "RtId", rtId, ESDataTypes.ESDtString, false);
        DateRangePars(ps, filter);
        cMenus part = _List<cMenus, CESType_ESMenuItem>(sql, ps);
        if (part == null) return false;
        l.AddRange(part);
        return true;
    }

    /// <summary>A "start,end" range of the work-item filter (either side may be empty) as a condition on col.</summary>
    internal static string DateRange(string col, string range)
    {
        string[] a = (range ?? "").Split(',');
        if (a.Length != 2) return "";
        return (a[0] != "" ? " and " + col + ">=?" : "") + (a[1] != "" ? " and " + col + "<=?" : "");
    }

    internal static void DateRangePars(cESParams ps, string range)
    {
        string[] a = (range ?? "").Split(',');
        if (a.Length != 2) return;
        if (a[0] != "") ps.SetValue(-1, "Start", Convert.ToDateTime(a[0]), ESDataTypes.DB_DATETIME, false);
        if (a[1] != "") ps.SetValue(-1, "End", Convert.ToDateTime(a[1]), ESDataTypes.DB_DATETIME, false);
    }
}
