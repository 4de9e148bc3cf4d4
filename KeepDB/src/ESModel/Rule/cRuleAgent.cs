using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;
using System.Xml;
using CLDBCommon;

/// <summary>
/// Runs formulas for a form (kk) of template rtId. In a rule's spec and conditions, 本报表.table.field, or
/// table.field as the expression editor writes it (Local), names a field of the form (its value is read from the form's local table T&lt;RttId&gt; by kk, as
/// cESM.RefreshTmp makes it) and {?name} or {?name:baseType} an input variable (InputVar gives its
/// value); both go into the statement as parameters. A fetch spec is &lt;q t="table" f="fields"
/// s="sort" c="condition"/&gt;; any other spec is an expression whose value is fetched.
/// </summary>
public class cRuleAgent : BaseDBOperator
{
    private const string cstLocal = "本报表";
    private static readonly Regex s_Ref = new Regex(cstLocal + @"\.(\w+)\.(\w+)|\{\?([^}:]+)(?::(\d+))?\}");

    private string m_sRtId = "";
    private string m_sKK = "";
    private ESRtTables m_oRtts;
    /// <summary>The form's row (ExcelServerRn) whose values a table by row or by column gives (0: its first row).</summary>
    private int m_iRn;
    private readonly Queue<cRuleBase> m_oRules = new Queue<cRuleBase>();

    /// <summary>The input variables' values: name InputVarSpiltChar2 value, joined by InputVarSpiltChar1.</summary>
    public string InputVar = "";
    public string InputVarSpiltChar1 = ",";
    public string InputVarSpiltChar2 = ":";

    public void Connect(CESTypeConnState st, string otherDb = "", string localDb = "", string key = "")
    {
        m_oConnState = st;
        m_oDba = DBHelper.CreateDba(st, otherDb);
    }

    /// <summary>The form the rules run for: template rtId, its tables rtts and its key kk.</summary>
    public void InitForApp(string rtId, int userId, string rcId, string kk, string wiId, ESRtTables rtts, object other)
    {
        m_sRtId = rtId ?? "";
        m_sKK = kk ?? "";
        m_oRtts = rtts;
    }

    public void AppendRuleObj(cRuleBase rule) { m_oRules.Enqueue(rule); }
    public bool IsEmpty { get { return m_oRules.Count == 0; } }
    public void Pop(ref cRuleBase rule) { rule = m_oRules.Count == 0 ? null : m_oRules.Dequeue(); }

    private ESRtTable Table(string name)
    {
        if (m_oRtts == null) return null;
        return m_oRtts[name] ?? m_oRtts.Cast<ESRtTable>().FirstOrDefault(t => t.Alias == name);
    }

    private static ESRtField Field(ESRtTable t, string name)
    {
        return t.Fields.Cast<ESRtField>().FirstOrDefault(f => f.Name == name || f.Alias == name);
    }

    /// <summary>
    /// exp with each table.field whose table is one of the form's (by its name or local name, as the expression editor writes
    /// a form's field) as 本报表.table.field.
    /// </summary>
    private string Local(string exp)
    {
        return Regex.Replace(exp ?? "", @"(?<![\w.])(\w+)\.(\w+)", m => Table(m.Groups[1].Value) != null ? cstLocal + "." + m.Value : m.Value);
    }

    /// <summary>The form's fields the spec names: &lt;vars&gt;&lt;t name&gt;&lt;f id name/&gt;...; "" when none.</summary>
    public string getRepVar(string spec)
    {
        XmlDocument d = new XmlDocument();
        d.LoadXml("<vars/>");
        foreach (Match m in s_Ref.Matches(Local(spec)))
        {
            if (!m.Groups[1].Success) continue;
            ESRtTable t = Table(m.Groups[1].Value);
            ESRtField f = t == null ? null : Field(t, m.Groups[2].Value);
            if (f == null) continue;
            XmlElement te = (XmlElement)d.DocumentElement.SelectSingleNode("t[@name='" + t.Name + "']");
            if (te == null) { te = d.CreateElement("t"); te.SetAttribute("name", t.Name); d.DocumentElement.AppendChild(te); }
            if (te.SelectSingleNode("f[@id='" + f.Id + "']") != null) continue;
            XmlElement fe = d.CreateElement("f");
            fe.SetAttribute("id", f.Id.ToString());
            fe.SetAttribute("name", f.Name);
            te.AppendChild(fe);
        }
        return d.DocumentElement.HasChildNodes ? d.OuterXml : "";
    }

    /// <summary>The input variables the spec names, as name:baseType (string when not given), comma-joined.</summary>
    public string getInputVar(string spec)
    {
        List<string> l = new List<string>();
        foreach (Match m in s_Ref.Matches(spec ?? ""))
            if (m.Groups[3].Success && !l.Any(x => x.StartsWith(m.Groups[3].Value + ":")))
                l.Add(m.Groups[3].Value + ":" + (m.Groups[4].Success ? m.Groups[4].Value : ((int)CESEnum_BaseType.esBaseTypeString).ToString()));
        return string.Join(",", l);
    }

    private string InputValue(string name)
    {
        foreach (string s in (InputVar ?? "").Split(new[] { InputVarSpiltChar1 }, StringSplitOptions.RemoveEmptyEntries))
        {
            int i = s.IndexOf(InputVarSpiltChar2, StringComparison.Ordinal);
            if (i > 0 && s.Substring(0, i) == name) return s.Substring(i + InputVarSpiltChar2.Length);
        }
        return null;
    }

    /// <summary>The value of the form's field f of table t (of kk: its row m_iRn of a table by row or by column, else its first); null when there is none.</summary>
    private object LocalValue(ESRtTable t, ESRtField f, string kk)
    {
        string tab = "T" + t.Id + (t.Style == 4 ? "_" + f.HeadMark : "");
        bool row = (t.Style == 2 || t.Style == 3) && m_iRn > 0;
        using (IESRecordset rs = m_oDba.ExecQuery("select F" + f.Id + " from " + tab + " where kk=?" + (row ? " and ExcelServerRn=?" : " order by ExcelServerRn"),
            row ? ESUserRepo.Pars("kk", ESDataTypes.ESDtString, kk, "Rn", ESDataTypes.ESDtInt4, m_iRn) : ESUserRepo.Pars("kk", ESDataTypes.ESDtString, kk)))
            return rs.eof || rs.get_fields(0) is DBNull ? null : rs.get_fields(0);
    }

    /// <summary>exp with each field of the form and each input variable as a parameter (in ps).</summary>
    private string Bind(string exp, string kk, cESParams ps)
    {
        return s_Ref.Replace(Local(exp), m =>
        {
            object v;
            if (m.Groups[3].Success) v = InputValue(m.Groups[3].Value);
            else
            {
                ESRtTable t = Table(m.Groups[1].Value);
                ESRtField f = t == null ? null : Field(t, m.Groups[2].Value);
                if (f == null) throw new ESDBException("字段不存在: " + m.Value);
                v = LocalValue(t, f, kk);
            }
            ps.SetValue(-1, "p" + ps.count, v, v is double || v is float ? ESDataTypes.ESDtDouble : v is DateTime ? ESDataTypes.esDateTime : ESDataTypes.ESDtString, v == null);
            return "?";
        });
    }

    /// <summary>Whether the condition holds for form kk; false with ErrNumber 0 when it does not, non-zero when it can't be evaluated.</summary>
    public bool AnswerIsTrue(string cond, string rtId, string rcId, string kk, string wiId)
    {
        SetErr("", 0, CESEnum_ErrType.Customed);
        try
        {
            cESParams ps = new cESParams();
            string sql = "select case when (" + Bind(cond, kk, ps) + ") then 1 else 0 end";
            using (IESRecordset rs = m_oDba.ExecQuery(sql, ps))
                return !rs.eof && Convert.ToInt32(rs.get_fields(0)) == 1;
        }
        catch (Exception ex) { SetErr(ex.Message, -1, CESEnum_ErrType.Customed); return false; }
    }

    /// <summary>
    /// Runs update rule r for form kk: the rows of its DestTab that meet its FilterCond get the values of its UpdSpec
    /// (&lt;fs&gt;&lt;f n="column" v="expression"/&gt;...); false with the error when it fails.
    /// </summary>
    public bool ApplyUpd(cRuleUpd r, string kk) { return Write("update " + r.DestTab + " set ", r.UpdSpec, "{0}=({1})", "", r.FilterCond, kk); }

    /// <summary>
    /// Runs insert-detail rule r for form kk: rows of the values of its FldSpec are added to its DestTab, a row each of the form's rows
    /// of the tables by row or by column it reads (else one), under each record its FilterCond matches, numbered after the record's rows:
    /// as frmDgn_Rule_TableOnTmp's 匹配条件 picks them, a record of the template picked with DestTab (DestRtId; none: of each template DestTab
    /// is on as a detail table) whose first one-row table's row meets it (none: every record). False with the error when it fails.
    /// </summary>
    public bool ApplyInsDetail(cRuleInsDetail r, string kk)
    {
        SetErr("", 0, CESEnum_ErrType.Customed);
        try
        {
            List<int> ids = DetailRecords(r.DestTab, r.DestRtId, r.FilterCond, kk);
            int rows = -1;
            foreach (Match x in s_Ref.Matches(Local(r.FldSpec)))
            {
                ESRtTable t = x.Groups[1].Success ? Table(x.Groups[1].Value) : null;
                if (t != null && (t.Style == 2 || t.Style == 3))
                    using (IESRecordset rs = m_oDba.ExecQuery("select count(*) from T" + t.Id + " where kk=?", ESUserRepo.Pars("kk", ESDataTypes.ESDtString, kk)))
                        rows = Math.Max(rows, Convert.ToInt32(rs.get_fields(0)));
            }
            if (rows < 0) rows = 1;
            foreach (int id in ids)
            {
                int last;
                using (IESRecordset rs = m_oDba.ExecQuery("select coalesce(max(ExcelServerRn),0) from [" + r.DestTab + "] where RcId=?", ESUserRepo.Pars("RcId", ESDataTypes.ESDtInt4, id)))
                    last = Convert.ToInt32(rs.get_fields(0));
                for (m_iRn = 1; m_iRn <= rows; m_iRn++)
                    if (!Write("insert into " + r.DestTab + " (RcId,ExcelServerRn,", r.FldSpec, "{0}", ") values (?,?,", "", kk,
                        ESUserRepo.Pars("RcId", ESDataTypes.ESDtInt4, id, "ExcelServerRn", ESDataTypes.ESDtInt4, last + m_iRn))) return false;
            }
            return true;
        }
        catch (Exception ex) { SetErr(ex.Message, -1, CESEnum_ErrType.Customed); return false; }
        finally { m_iRn = 0; }
    }

    /// <summary>The records (RcId) a detail rule on table dest of template rtId with condition cond writes under for form kk, as ApplyInsDetail tells.</summary>
    private List<int> DetailRecords(string dest, string rtId, string cond, string kk)
    {
        List<int> ids = new List<int>();
        ESRtTableRepo repo = new ESRtTableRepo();
        repo.Connect(m_oConnState);
        foreach (ESRtTable d in repo.GetAll(new CESType_FilterRtTable(), false).Cast<ESRtTable>().Where(t => t.Name == dest && t.Style != 1 && (string.IsNullOrEmpty(rtId) || t.RtId == rtId)))
        {
            ESRtTable m = DestTables(d.RtId).FirstOrDefault(t => t.Style == 1) ?? d;
            cESParams ps = new cESParams();
            string w = string.IsNullOrEmpty(cond) ? "" : " where " + Bind(cond, kk, ps);
            using (IESRecordset rs = m_oDba.ExecQuery("select distinct RcId from [" + Real(m) + "]" + w, ps))
                for (; !rs.eof; rs.MoveNext()) ids.Add(Convert.ToInt32(rs.get_fields(0)));
        }
        return ids;
    }

    /// <summary>
    /// Runs delete-detail rule r for form kk: the rows of its DestTab go under each record its FilterCond matches, as ApplyInsDetail
    /// finds the records it inserts under (none: every record). False with the error when it fails.
    /// </summary>
    public bool ApplyDelDetail(cRuleDelDetail r, string kk)
    {
        SetErr("", 0, CESEnum_ErrType.Customed);
        try
        {
            foreach (int id in DetailRecords(r.DestTab, r.DestRtId, r.FilterCond, kk))
            {
                string sql = "delete from [" + r.DestTab + "] where RcId=?";
                m_oDba.ExecSql(ref sql, ESUserRepo.Pars("RcId", ESDataTypes.ESDtInt4, id));
            }
            return true;
        }
        catch (Exception ex) { SetErr(ex.Message, -1, CESEnum_ErrType.Customed); return false; }
    }

    /// <summary>
    /// Runs new-record rule r for form kk: a record of template DestRtId (a new record id, in ES_RepCase) with a row in
    /// each of its tables that FldSpec names (&lt;f n="table.field" v="expression"/&gt;).
    /// </summary>
    public bool ApplyNewCase(cRuleNewCase r, string kk)
    {
        SetErr("", 0, CESEnum_ErrType.Customed);
        try
        {
            string rcId = DBHelper.GetSysId_s(m_oDba, CESEnum_SysId.SysIdRcId);
            XmlDocument d = new XmlDocument();
            d.LoadXml(string.IsNullOrEmpty(r.FldSpec) ? "<fs/>" : r.FldSpec);
            foreach (ESRtTable t in DestTables(r.DestRtId))
            {
                string cols = "RcId", vals = "?";
                cESParams ps = ESUserRepo.Pars("RcId", ESDataTypes.ESDtInt4, Convert.ToInt32(rcId));
                foreach (XmlElement f in d.DocumentElement.SelectNodes("f"))
                    if (f.GetAttribute("n").StartsWith(t.Name + "."))
                    {
                        cols += ",[" + f.GetAttribute("n").Substring(t.Name.Length + 1) + "]";
                        vals += ",(" + Bind(f.GetAttribute("v"), kk, ps) + ")";
                    }
                if (cols == "RcId") continue;
                string sql = "insert into [" + Real(t) + "] (" + cols + ") values (" + vals + ")";
                m_oDba.ExecSql(ref sql, ps);
            }
            string rc = "insert into ES_RepCase (RcId,RtId,CreUid,CreTime) values (?,?,?,?)";
            m_oDba.ExecSql(ref rc, ESUserRepo.Pars("RcId", ESDataTypes.ESDtString, rcId, "RtId", ESDataTypes.ESDtString, r.DestRtId, "CreUid", ESDataTypes.ESDtInt4, m_oConnState.loginInfo.userId, "CreTime", ESDataTypes.esDateTime, DateTime.Now));
            return true;
        }
        catch (Exception ex) { SetErr(ex.Message, -1, CESEnum_ErrType.Customed); return false; }
    }

    /// <summary>Runs delete-record rule r for form kk: the records of template DestRtId whose first table's row meets FilterCond go, with their rows and ES_RepCase.</summary>
    public bool ApplyDelCase(cRuleDelCase r, string kk)
    {
        SetErr("", 0, CESEnum_ErrType.Customed);
        try
        {
            List<ESRtTable> tabs = DestTables(r.DestRtId);
            cESParams ps = new cESParams();
            List<int> ids = new List<int>();
            string w = string.IsNullOrEmpty(r.FilterCond) ? "" : " where " + Bind(r.FilterCond, kk, ps);
            using (IESRecordset rs = m_oDba.ExecQuery("select RcId from [" + Real(tabs[0]) + "]" + w, ps))
                for (; !rs.eof; rs.MoveNext()) ids.Add(Convert.ToInt32(rs.get_fields(0)));
            foreach (int id in ids)
            {
                foreach (ESRtTable t in tabs)
                {
                    string sql = "delete from [" + Real(t) + "] where RcId=?";
                    m_oDba.ExecSql(ref sql, ESUserRepo.Pars("RcId", ESDataTypes.ESDtInt4, id));
                }
                string rc = "delete from ES_RepCase where RcId=? and RtId=?";   // the record id as a number: ES_RepCase keeps it with leading zeros
                m_oDba.ExecSql(ref rc, ESUserRepo.Pars("RcId", ESDataTypes.ESDtInt4, id, "RtId", ESDataTypes.ESDtString, r.DestRtId));
            }
            return true;
        }
        catch (Exception ex) { SetErr(ex.Message, -1, CESEnum_ErrType.Customed); return false; }
    }

    private List<ESRtTable> DestTables(string rtId)
    {
        ESRtTableRepo repo = new ESRtTableRepo();
        repo.Connect(m_oConnState);
        ESRtTables rtts = repo.GetRtTablesOnRt(rtId, true);
        if (rtts == null || rtts.Count == 0) throw new ESDBException("模板没有数据表: " + rtId + " " + repo.ErrDescription);
        return rtts.Cast<ESRtTable>().ToList();
    }

    private static string Real(ESRtTable t) { return t.RealName == "" ? t.Name : t.RealName; }

    /// <summary>head, the columns of spec by fmt ({0} name, {1} value), then for an insert mid and the values, then where cond; ps the values head and mid hold.</summary>
    private bool Write(string head, string spec, string fmt, string mid, string cond, string kk, cESParams ps = null)
    {
        SetErr("", 0, CESEnum_ErrType.Customed);
        try
        {
            if (ps == null) ps = new cESParams();
            List<string> cols = new List<string>(), vals = new List<string>();
            if (spec != "")
            {
                XmlDocument d = new XmlDocument();
                d.LoadXml(spec);
                foreach (XmlElement f in d.DocumentElement.SelectNodes("f"))
                {
                    string v = Bind(f.GetAttribute("v"), kk, ps);
                    cols.Add(string.Format(fmt, f.GetAttribute("n"), v));
                    vals.Add("(" + v + ")");
                }
            }
            string sql = head + string.Join(",", cols) + (mid == "" ? "" : mid + string.Join(",", vals) + ")");
            if (!string.IsNullOrEmpty(cond)) sql += " where " + Bind(cond, kk, ps);
            m_oDba.ExecSql(ref sql, ps);
            return true;
        }
        catch (Exception ex) { SetErr(ex.Message, -1, CESEnum_ErrType.Customed); return false; }
    }

    /// <summary>The rows the spec fetches for form kk (a fetch spec, or the value of an expression); null with the error when it fails.</summary>
    public IESRecordset ApplySimple(string spec, object runType, int n, string rcId, string wiId, string rtId, string kk, ESRtTables rtts, bool other = false)
    {
        SetErr("", 0, CESEnum_ErrType.Customed);
        if (rtts != null) m_oRtts = rtts;
        if (string.IsNullOrEmpty(kk)) kk = m_sKK;
        try
        {
            cESParams ps = new cESParams();
            string sql;
            if ((spec ?? "").StartsWith("<"))
            {
                XmlDocument d = new XmlDocument();
                d.LoadXml(spec);
                XmlElement q = d.DocumentElement;
                sql = "select " + q.GetAttribute("f") + " from " + q.GetAttribute("t");
                if (q.GetAttribute("c") != "") sql += " where " + Bind(q.GetAttribute("c"), kk, ps);
                if (q.GetAttribute("s") != "") sql += " order by " + q.GetAttribute("s");
            }
            else sql = "select " + Bind(spec, kk, ps);
            return m_oDba.ExecQuery(sql, ps);
        }
        catch (Exception ex) { SetErr(ex.Message, -1, CESEnum_ErrType.Customed); return null; }
    }
}
