using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using CLDBCommon;

/// <summary>
/// Reads a page of a template's records for the workbench: the main table's fields (named by their
/// alias) with the system columns the grid hides (_rcId, _lstFiller, _lockState ... of ES_RepCase),
/// limited by the node's data filter (a condition on the table's fields), the search text over the
/// filter fields, and for work items the items of the task; the fields, their order and the sort as the
/// user's 自定义数据显示 (CESType_UserOption.DataOption) has them.
/// </summary>
public class cGetData : ESRepoBase
{
    /// <summary>The template's records; recordAffected gets their number.</summary>
    public IESRecordset GetData(string rtId, ESRtTables tabs, string tblName, ref int recordAffected, ref string errors, object userOpt,
        int pageSize, int pageIndex, int userId, string filter, string dataFilter, string fields, string search, string sortName,
        SortOrder sortMode, string filterFlds, string other)
    {
        return _Page(rtId, tabs[0], ref recordAffected, pageSize, pageIndex, dataFilter, search, filterFlds, sortName, sortMode, "", cstRcCols + ",'' as _wiId" + WatchCol(rtId, userId), userOpt);
    }

    /// <summary>The records with a work item of the task tId (0: any task of the template) waiting for the user (rtId the template).</summary>
    public IESRecordset GetData_todo(string rtId, ESRtTables tabs, string tblName, int tId, ref int pageCount, ref string filterFld, object userOpt,
        int pageSize, int pageIndex, int userId, string filter, string dataFilter, string fields, string search, string sortName,
        SortOrder sortMode, string filterFlds)
    {
        return _Page(rtId, tabs[0], ref pageCount, pageSize, pageIndex, dataFilter, search, filterFlds, sortName, sortMode,
            " join ES_WorkItem w on w.RtId=@rt and w.RcId=t.RcId" + TaskOf(tId) + " and w.State1<2 and (w.UserId=" + userId + " or w.UserId=0)",
            cstRcCols + ",w.WiId as _wiId,w.State1 as _state1,w.TId as _tId,w.IsFirst as _First,(select k.CanReturn from ES_wfTask k where k.TId=w.TId) as _canReturn" + WatchCol(rtId, userId), userOpt);
    }

    /// <summary>The records whose work item of the task tId (0: any task) the user has done.</summary>
    public IESRecordset GetData_done(string rtId, ESRtTables tabs, string tblName, int tId, ref int pageCount, ref string filterFld, object userOpt,
        int pageSize, int pageIndex, int userId, string filter, string dataFilter, string fields, string search, string sortName,
        SortOrder sortMode, string filterFlds)
    {
        return _Page(rtId, tabs[0], ref pageCount, pageSize, pageIndex, dataFilter, search, filterFlds, sortName, sortMode,
            " join ES_WorkItem w on w.RtId=@rt and w.RcId=t.RcId" + TaskOf(tId) + " and w.State1=2 and w.DoneBy=" + userId,
            cstRcCols + ",w.WiId as _wiId,w.State1 as _state1,w.TId as _tId,w.DoneTime as _comDate" + WatchCol(rtId, userId), userOpt);
    }

    /// <summary>The values of the table's first field, each with its number of records (the "..." groups of a node).</summary>
    public IESRecordset GetGrpTree(ESRtTable tab, int userId, int withFlow, int tId, string other)
    {
        try
        {
            if (tab.Fields.Count == 0) return new IESRecordset();
            string f = "t.[" + tab.Fields[0].Name + "]";
            return m_oDba.ExecQuery("select " + f + " as GrpName,count(*) as Cnt from [" + Real(tab) + "] t group by " + f + " order by " + f);
        }
        catch (Exception ex) { SetErr(ex); return null; }
    }

    /// <summary>The rows of the detail table tab that belong to the records rcIds (a comma list), or with a work item wiId to its record alone, with their record _rcId and row _rn, by record and row.</summary>
    public IESRecordset GetData(ESRtTable tab, ref int recordCount, ref string hiddenCols, string rcIds, string wiId, int pageSize, int pageIndex,
        string sortName, SortOrder sortMode, string other = "", string search = "", string filterFlds = "")
    {
        if (!string.IsNullOrEmpty(wiId))
            using (IESRecordset rs = m_oDba.ExecQuery("select RcId from ES_WorkItem where WiId=?", ESUserRepo.Pars("WiId", ESDataTypes.ESDtString, wiId))) rcIds = rs.eof ? "" : rs.get_fieldsText(0);
        string ids = string.Join(",", (rcIds ?? "").Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries).Select(i => Convert.ToInt32(i).ToString()));
        return _Page("", tab, ref recordCount, pageSize, pageIndex, "t.RcId in (" + (ids == "" ? "0" : ids) + ")", search, filterFlds, sortName, sortMode, "", "t.RcId as _rcId,t.ExcelServerRn as _rn", null, "t.RcId,t.ExcelServerRn");
    }

    /// <summary>A page of the backup rows of table t (ESDBTableRepo.BakName), newest first unless sorted; recordCount gets their number.</summary>
    public IESRecordset GetDataBak(ESDBTable t, ref int recordCount, int pageSize, int pageIndex, string sortName, SortOrder sortMode)
    {
        try
        {
            string from = " from [" + ESDBTableRepo.BakName(t) + "]";
            using (IESRecordset rs = m_oDba.ExecQuery("select count(*)" + from)) recordCount = rs.get_fieldsInt(0);
            string order = string.IsNullOrEmpty(sortName) ? " order by _rn desc" : " order by [" + sortName.Replace("]", "") + "]" + (sortMode == SortOrder.Descending ? " desc" : "");
            return m_oDba.ExecQuery("select *" + from + order + " limit " + pageSize + " offset " + (Math.Max(1, pageIndex) - 1) * pageSize);
        }
        catch (Exception ex) { SetErr(ex); return null; }
    }

    /// <summary>An XML filter ("filter" of "cond"s with rtfName, op1 and v1) as conditions, its values parameters.</summary>
    internal static string FilterSql(string xml, cESParams ps)
    {
        if (string.IsNullOrEmpty(xml) || !xml.StartsWith("<")) return "";
        System.Xml.XmlDocument d = new System.Xml.XmlDocument();
        d.LoadXml(xml);
        List<string> l = new List<string>();
        foreach (System.Xml.XmlNode n in d.DocumentElement.ChildNodes)
        {
            System.Xml.XmlElement e = n as System.Xml.XmlElement;
            if (e == null || e.GetAttribute("rtfName") == "") continue;
            string op = e.GetAttribute("op1");
            if (op != "<" && op != ">" && op != "<=" && op != ">=" && op != "<>" && op != "like") op = "=";
            l.Add("t.[" + e.GetAttribute("rtfName") + "] " + op + " ?");
            ps.SetValue(-1, "f" + l.Count, op == "like" ? "%" + e.GetAttribute("v1") + "%" : e.GetAttribute("v1"), ESDataTypes.ESDtString);
        }
        return l.Count == 0 ? "" : " and (" + string.Join(d.DocumentElement.GetAttribute("op") == "or" ? " or " : " and ", l) + ")";
    }

    /// <summary>The search text over the fields (those of filterFlds, a comma list, when given).</summary>
    internal static string SearchSql(List<string> fields, string search, string filterFlds, cESParams ps)
    {
        if (string.IsNullOrEmpty(search)) return "";
        List<string> sf = string.IsNullOrEmpty(filterFlds) ? fields : fields.FindAll(f => ("," + filterFlds + ",").Contains("," + f + ","));
        if (sf.Count == 0) sf = fields;
        foreach (string f in sf) ps.SetValue(-1, "s" + f, "%" + search + "%", ESDataTypes.ESDtString);
        return " and (" + string.Join(" or ", sf.ConvertAll(f => "t.[" + f + "] like ?")) + ")";
    }

    /// <summary>1 when the user (the two parameters), a role of his or everyone may watch the workflow of the template of ES_Tmp m (ES_BOAci.CanWatchWfProc).</summary>
    internal const string cstCanWatch = "(select coalesce(max(a.CanWatchWfProc),0) from ES_BOAci a where a.ObjId=m.ObjId"
        + " and (a.UserId=? or (a.RoleId=0 and a.UserId=0) or a.RoleId in (select RoleId from ES_v_UserRole where UserId=?)))";

    /// <summary>The column _canWatchWfProc of template rtId for the user (cstCanWatch).</summary>
    private string WatchCol(string rtId, int userId)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select " + cstCanWatch + " from ES_Tmp m where m.RtId=?",
                ESUserRepo.Pars("U1", ESDataTypes.ESDtInt4, userId, "U2", ESDataTypes.ESDtInt4, userId, "RtId", ESDataTypes.ESDtString, rtId)))
                return "," + (!rs.eof && Convert.ToInt32(rs.get_fields(0)) != 0 ? 1 : 0) + " as _canWatchWfProc";
        }
        catch (Exception ex) { SetErr(ex); return ""; }
    }

    /// <summary>The work items' task condition: none for tId 0 (a template's node lists the items of all its tasks).</summary>
    private static string TaskOf(int tId) { return tId == 0 ? "" : " and w.TId=" + tId; }

    /// <summary>The system columns of a record in the lists of records (ES_RepCase's), before those each list adds.</summary>
    private const string cstRcCols = "coalesce(c.RcId,t.RcId) as _rcId,coalesce(c.CreUid,0) as _lstFiller,coalesce(c.LockState,0) as _lockState,coalesce(c.LockDeleteState,0) as _lockDeleteState,"
        + "1 as _upd,1 as _del,1 as _exp,1 as _prt,1 as _lock,1 as _unlock";

    private static string Real(ESRtTable tab) { return string.IsNullOrEmpty(tab.RealName) ? tab.Name : tab.RealName; }

    private IESRecordset _Page(string rtId, ESRtTable tab, ref int recordAffected, int pageSize, int pageIndex, string dataFilter,
        string search, string filterFlds, string sortName, SortOrder sortMode, string join, string sysCols, object userOpt, string order0 = "t.RcId")
    {
        try
        {
            // The user's 自定义数据显示 of this table (CESType_UserOption.DataOption): hidden fields, their order, the default sort.
            System.Xml.XmlDocument d = new System.Xml.XmlDocument();
            CESType_UserOption uo = userOpt as CESType_UserOption;
            if (uo != null && uo.DataOption != "") d.LoadXml(uo.DataOption);
            System.Xml.XmlElement opt = d.SelectSingleNode("root/rtt[@id='" + tab.Id + "']") as System.Xml.XmlElement;
            List<string> ord = opt == null ? new List<string>() : opt.GetAttribute("fldsord").Split(',').ToList();
            string hidden = opt == null ? "" : "," + opt.GetAttribute("hidden") + ",";
            List<string> cols = new List<string>();
            foreach (ESRtField f in tab.Fields.Cast<ESRtField>().OrderBy(f => ord.Contains(f.Id.ToString()) ? ord.IndexOf(f.Id.ToString()) : int.MaxValue))
                if (!hidden.Contains("," + f.Id + ",")) cols.Add("t.[" + f.Name + "] as [" + (f.Alias == "" ? f.Name : f.Alias) + "]");
            string from = " from [" + Real(tab) + "] t left join ES_RepCase c on c.RcId=t.RcId and c.RtId=@rt" + join.Replace("@rt", "?");
            cESParams ps = new cESParams();
            ps.SetValue(-1, "rt", rtId, ESDataTypes.ESDtString);
            if (join != "") ps.SetValue(-1, "rt2", rtId, ESDataTypes.ESDtString);
            string where = " where 1=1" + (string.IsNullOrEmpty(dataFilter) || dataFilter.StartsWith("<") ? FilterSql(dataFilter, ps) : " and (" + dataFilter + ")");
            where += SearchSql(tab.Fields.Cast<ESRtField>().Select(f => f.Name).ToList(), search, filterFlds, ps);
            from = from.Replace("@rt", "?");
            object n = null;
            using (IESRecordset rs = m_oDba.ExecQuery("select count(*)" + from + where, ps)) if (!rs.eof) n = rs.get_fields(0);
            recordAffected = Convert.ToInt32(n);
            List<string> sorts = new List<string>();
            if (opt != null)
                foreach (System.Xml.XmlElement r in opt.SelectNodes("rtf"))
                {
                    ESRtField f = tab.Fields.Cast<ESRtField>().FirstOrDefault(x => x.Id.ToString() == r.GetAttribute("id"));
                    string col = f != null ? "t.[" + f.Name + "]" : r.GetAttribute("id") == "-1" ? "c.CreTime" : null;
                    if (col != null) sorts.Add(col + (r.GetAttribute("ordType") == "1" ? "" : " desc"));
                }
            string order = " order by " + (!string.IsNullOrEmpty(sortName) ? "[" + sortName + "]" + (sortMode == SortOrder.Descending ? " desc" : "") : sorts.Count > 0 ? string.Join(",", sorts) : order0);
            string page = pageSize > 0 ? " limit " + pageSize + " offset " + (Math.Max(1, pageIndex) - 1) * pageSize : "";
            string sql = "select " + sysCols + "," + string.Join(",", cols) + from + where + order + page;
            return m_oDba.ExecQuery(sql, ps);
        }
        catch (Exception ex) { SetErr(ex); return null; }
    }
}
