using System;
using System.Windows.Forms;
using CLDBCommon;

/// <summary>
/// The work items of the workflows (ES_WorkItem): one a record (RcId of template RtId) and task
/// (TId); UserId the user it waits for (0 anyone of the task), State1 0 waiting, 1 taken, 2 done
/// (by DoneBy at DoneTime), IsFirst 2 for the item that started the flow; one saved for now (暂存) is taken (cESM.CheckOut).
/// </summary>
public class cWorkItemRepo : ESRepoBase
{
    /// <summary>
    /// A page of the user's work items in state (At/ToDo/Working: waiting or taken, Done/Completed:
    /// done by the user, Hanging: taken), comFilter a "start,end" range of the done time, filter a
    /// search text over the template and task names; pageCount gets the number of items.
    /// </summary>
    public IESRecordset GetList(int userId, CESEnum_wiState state, ref int pageCount, string sortName, int pageSize, int pageIndex,
        string fields, SortOrder sortMode, string comFilter, string filter, int agentId, int bannerId, string other, object options)
    {
        try
        {
            int uid = agentId != 0 ? agentId : userId;
            string where;
            if (state == CESEnum_wiState.Done || state == CESEnum_wiState.Completed) where = " where w.State1=2 and w.DoneBy=?";
            else if (state == CESEnum_wiState.Hanging) where = " where w.State1=1 and w.UserId=?";
            else where = " where w.State1<2 and (w.UserId=? or w.UserId=0)";
            cESParams ps = ESUserRepo.Pars("UserId", ESDataTypes.ESDtInt4, uid);
            where += cMenuRepo.DateRange("w.DoneTime", comFilter);
            cMenuRepo.DateRangePars(ps, comFilter);
            if (!string.IsNullOrEmpty(filter))
            {
                where += " and (o.Name like ? or t.TName like ?)";
                ps.SetValue(-1, "f1", "%" + filter + "%", ESDataTypes.ESDtString);
                ps.SetValue(-1, "f2", "%" + filter + "%", ESDataTypes.ESDtString);
            }
            string from = " from ES_WorkItem w join ES_wfTask t on t.TId=w.TId join ES_Tmp m on m.RtId=w.RtId join ES_Obj o on o.ObjId=m.ObjId";
            using (IESRecordset rs = m_oDba.ExecQuery("select count(*)" + from + where, ps)) pageCount = rs.eof ? 0 : Convert.ToInt32(rs.get_fields(0));
            // Unsorted, the to-do list follows the user's default order (TodoOrderBy by arrival or template name, TodoOrd).
            CESType_UserOption opt = options as CESType_UserOption;
            string def = opt == null || opt.TodoOrderBy == "" || state == CESEnum_wiState.Done || state == CESEnum_wiState.Completed ? "w.CreTime desc"
                : (opt.TodoOrderBy == "TmpName" ? "o.Name" : "w.CreTime") + (opt.TodoOrd == "desc" ? " desc" : "");
            string order = " order by " + (string.IsNullOrEmpty(sortName) ? def : "[" + sortName + "]" + (sortMode == SortOrder.Descending ? " desc" : ""));
            string page = pageSize > 0 ? " limit " + pageSize + " offset " + (Math.Max(1, pageIndex) - 1) * pageSize : "";
            return m_oDba.ExecQuery("select w.WiId as _wiId,w.RcId as _rcId,w.TId as _tId,w.State1 as _state1,w.IsFirst as _First,w.Sender as _lstFiller,t.CanReturn as _canReturn,"
                + cGetData.cstCanWatch + " as _canWatchWfProc,"
                + "o.Name as [表单],t.TName as [任务],w.CreTime as [接收时间],w.DoneTime as [完成时间]" + from + where + order + page,
                ESUserRepo.Pars("U1", ESDataTypes.ESDtInt4, uid, "U2", ESDataTypes.ESDtInt4, uid).Also(ps));
        }
        catch (Exception ex) { SetErr(ex); return null; }
    }

    /// <summary>Whether the flow of the work item wiId (its record) still has items not done.</summary>
    public bool HasUnComWi(string wiId)
    {
        try
        {
            object n = null;
            using (IESRecordset rs = m_oDba.ExecQuery("select count(*) from ES_WorkItem w join ES_WorkItem x on x.RtId=w.RtId and x.RcId=w.RcId where x.WiId=? and w.State1<2",
                ESUserRepo.Pars("WiId", ESDataTypes.ESDtString, wiId))) if (!rs.eof) n = rs.get_fields(0);
            return Convert.ToInt32(n) > 0;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>The last work item of record rcId that user userId did: boxName gets it ("" when none).</summary>
    public bool GetWiId(int userId, string rcId, ref string boxName)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select WiId from ES_WorkItem where RcId=? and DoneBy=? and State1=2 order by DoneTime desc",
                ESUserRepo.Pars("RcId", ESDataTypes.ESDtString, rcId, "DoneBy", ESDataTypes.ESDtInt4, userId)))
                boxName = rs.eof ? "" : rs.get_fieldsText("WiId");
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }
}
