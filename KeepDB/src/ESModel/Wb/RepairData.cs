using System;
using System.Collections.Generic;
using System.Linq;
using CLDBCommon;

namespace CLDBCommon
{
    /// <summary>The repair of the records that lack their system data (frmAdm_RepairData).</summary>
    public static partial class DBHelper
    {
        private static string RealName(ESRtTable t) { return string.IsNullOrEmpty(t.RealName) ? t.Name : t.RealName; }

        /// <summary>rcIds gets the records (comma-separated) of the main table of rtts that have no row of ES_RepCase; "" when none.</summary>
        public static void CheckTmpMissingData(CESTypeConnState st, ESRtTables rtts, ref string rcIds)
        {
            rcIds = "";
            if (rtts.Count == 0) return;
            List<string> ids = new List<string>();
            using (IESRecordset rs = CreateDba(st).ExecQuery("select t.RcId from [" + RealName(rtts[0]) + "] t where not exists (select 1 from ES_RepCase c where c.RcId=t.RcId) order by t.RcId"))
                for (; !rs.eof; rs.MoveNext()) ids.Add(rs.get_fieldsText("RcId"));
            rcIds = string.Join(",", ids);
        }

        /// <summary>
        /// Records rcIds of template rtId: with doDel their rows leave the tables of rtts; else they become the template's
        /// records again (ES_RepCase; with a workflow, saved for now at its first task for the user).
        /// </summary>
        public static void RepairRepCase(CESTypeConnState st, string rtId, ESRtTables rtts, string rcIds, bool doDel, bool hasWf)
        {
            string[] ids = rcIds.Split(',');
            if (doDel)
            {
                IDBAccessor dba = CreateDba(st);
                foreach (string table in rtts.Cast<ESRtTable>().Select(RealName).Distinct())
                {
                    string sql = "delete from [" + table + "] where RcId in (" + string.Join(",", ids.Select(i => "?")) + ")";
                    dba.ExecSql(ref sql, InPars(ids, 1));
                }
                return;
            }
            cESM em = new cESM();
            em.Connect(st);
            if (!em.InitDataCases(rtId, ids, ids.Select(i => st.loginInfo.userId).ToArray(), hasWf ? 1 : 0, 0)) throw new Exception(em.ErrDescription);
        }

        /// <summary>The ids as parameters, times times over (one set a statement).</summary>
        internal static cESParams InPars(string[] ids, int times)
        {
            cESParams ps = new cESParams();
            for (int n = 0; n < times; n++)
                for (int i = 0; i < ids.Length; i++) ps.SetValue(-1, "Id" + n + "_" + i, ids[i], ESDataTypes.ESDtString);
            return ps;
        }
    }
}

public partial class ESRtTableRepo
{
    /// <summary>The tables on the templates of filter.RtId, without their fields.</summary>
    public ESRtTables GetAll(CESType_FilterRtTable filter)
    {
        return GetAll(filter, false);
    }

    /// <summary>The rows of records rcIds (comma-separated) in each table of rt, in rt's order: rc.rsListItem(i) is the i-th table's.</summary>
    public bool GetRtData(ref IDBAccessor rc, string rtId, ESRtTables rt, bool withSys, string rcIds)
    {
        try
        {
            string[] ids = rcIds.Split(',');
            string inList = " where RcId in (" + string.Join(",", ids.Select(i => "?")) + ")";
            m_oDba.ExecQuery(string.Join(";", rt.Cast<ESRtTable>().Select(t => "select * from [" + (string.IsNullOrEmpty(t.RealName) ? t.Name : t.RealName) + "]" + inList)), DBHelper.InPars(ids, rt.Count));
            rc = m_oDba;
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }
}
