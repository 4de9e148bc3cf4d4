using System;
using CLDBCommon;

/// <summary>The work items of forms in a workflow (ES_WorkItem).</summary>
public class cWorkItemRepo : ESRepoBase
{
    /// <summary>The last work item of record rcId done by user userId: boxName gets its box ("" when none).</summary>
    public bool GetWiId(int userId, string rcId, ref string boxName)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select BoxName from ES_WorkItem where RcId=? and UserId=? and State=1 order by DoneTime desc",
                ESUserRepo.Pars("RcId", ESDataTypes.ESDtString, rcId, "UserId", ESDataTypes.ESDtInt4, userId)))
                boxName = rs.eof ? "" : rs.get_fieldsText("BoxName");
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }
}
