using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml;
using System.Xml.Serialization;
using CLDBCommon;
using KeepDB;

/// <summary>
/// When a fetch rule runs (cRuleBase.Op holds a comma-separated list of these): the index of the designer's
/// check box (frmDgn_RuleWebApiReader's _chkop_0.._chkop_9, CESEnum_RuleQryOp): 0 手动应用, 1 筛选条件改变后,
/// 2 新建打开时, 3 修改（或办理）打开时, 4 查看打开时, 5 保存前（首次保存）, 6 暂存后打开时, 7 保存前（修改保存）,
/// 8 定时执行, 9 停用.
/// </summary>
public enum enumRuleOP
{
    enumRule_Change_manualApply = 0,
    enumRule_Change_tjOK = 1,
    enumRule_Change_openNew = 2,
    enumRule_Change_openEdit = 3,
    enumRule_Change_openReadOnly = 4,
    enumRule_Change_beforeSaveFirst = 5,
    enumRule_Change_openReadOnlyAfterSave = 6,
    enumRule_Change_beforeSaveEdit = 7,
    enumRule_Change_beTimeJudgeStart = 8,
    enumRule_Change_TurnOFF = 9
}

/// <summary>
/// When a write-back rule runs (its Op codes, as the write-back dialogs write them): 0 新建保存时, 1 每次保存时,
/// 2 删除时, 4 手动应用; the others (3 含修改保存前 with 2, 5 筛选条件改变后, 6 导出时, 7 打印时, 9 停用) are ERuleOp's.
/// </summary>
public enum Enum_RuleOp { RuleOpNew = 0, RuleOpEdit = 1, RuleOpDel = 2, RuleOpApp = 4 }

/// <summary>How a query rule fills a column of its result: NoHead marks an item that names no result column.</summary>
public enum Enum_RuleFillOp { Fill = 0, NoHead = 1, Append = 2 }

public enum CESRunRuleType { Fill = 0, Execute = 1 }

/// <summary>
/// A formula of a template (ES_Rule): the columns every kind shares; the kind's own fields (those its
/// class adds) are kept as XML in ES_Rule.Spec.
/// </summary>
public class cRuleBase
{
    public string RuleId = "";
    public string RtId = "";
    public string RuleName = "";
    public int RuleType;
    public string Op = "";
    public string RuleDesc = "";
    public int AppOrder;
    public string WftIds = "";
    public string WftNames = "";
    public bool AppHide;
    public bool AppMenu;
    public bool AppVBA;
    public bool UseIsNull;
    public string FilterCond = "";
    public string ExecConSpec = "";
    [XmlIgnore] public string ErrDescription = "";
    /// <summary>The rule's id, as the add-in's lists of rules name it.</summary>
    public string Id { get { return RuleId; } }

    /// <summary>The kinds by the names the operation groups use (the numbers of Enum_RuleType).</summary>
    public enum CONST_RULE_TYPE
    {
        CONST_RULE_GET_DATA_TYPE_GET_DATA = 0,
        CONST_RULE_GET_DATA_TYPE_EDIT_DATA = 1,
        CONST_RULE_GET_DATA_TYPE_ADD_NEW_FORM = 2,
        CONST_RULE_GET_DATA_TYPE_ADD_NEW_DETAIL_RECORD = 3,
        CONST_RULE_GET_DATA_TYPE_DEL_NEW_DETAIL_RECORD = 4,
        CONST_RULE_GET_DATA_TYPE_ADD_NEW_MESSAGE = 5,
        CONST_RULE_GET_DATA_TYPE_ADD_NEW_EMAIL = 6,
        CONST_RULE_GET_DATA_TYPE_DEL_FORM_RECORD = 7,
        CONST_RULE_GET_DATA_TYPE_CADREADER_BROWSE = 9,
        CONST_RULE_GET_DATA_TYPE_MSG_FORM_RECORD = 11,
        CONST_RULE_GET_DATA_TYPE_ADD_NEW_WORD = 12,
        CONST_RULE_GET_DATA_TYPE_API_CALL_QUERY = 13,
        CONST_RULE_GET_DATA_TYPE_API_CALL_EXEC = 14,
        CONST_RULE_GET_DATA_TYPE_ES_SET_USER = 15,
        CONST_RULE_GET_DATA_TYPE_DATABASE_QUERY = 16,
        CONST_RULE_GET_DATA_TYPE_DATABASE_EXEC = 17
    }

    /// <summary>What the kind adds to the description (its target, what it sends and fills).</summary>
    protected virtual string Detail() { return ""; }

    /// <summary>
    /// Whether the rule fetches into the form, its Op of enumRuleOP codes; else it writes back, its Op of
    /// Enum_RuleOp/ERuleOp codes. A stored-procedure rule's codes are those frmDgn_RuleProcedure writes and reads
    /// back: the fetch page for esDBProxy (eRuleProcedureQry), the write-back page for eRuleProcedureExec.
    /// </summary>
    public bool IsFetch()
    {
        switch ((Enum_RuleType)RuleType)
        {
            case Enum_RuleType.eRuleQry: case Enum_RuleType.eRuleQrySimple: case Enum_RuleType.eRuleCaxQry:
            case Enum_RuleType.eRuleWebApiReader: case Enum_RuleType.esDBProxy: return true;
        }
        return false;
    }

    /// <summary>Whether the rule is set to 停用 (9, in both sets of codes): it never runs.</summary>
    public bool IsStopped() { return Ops().Contains("9"); }

    /// <summary>
    /// Whether the rule runs at time op (a code of its kind's set) on a form at task wftId: its Op holds op and it
    /// is not 停用; on a template with a workflow (hasWf) only at the tasks WftIds lists (none: never).
    /// </summary>
    public bool RunsAt(int op, int wftId, bool hasWf)
    {
        if (IsStopped() || !Ops().Contains(op.ToString())) return false;
        return !hasWf || (WftIds ?? "").Split(',').Select(t => t.Trim()).Contains(wftId.ToString());
    }

    private List<string> Ops() { return (Op ?? "").Split(',').Select(o => o.Trim()).ToList(); }

    /// <summary>The rule's description from its name, kind, when it runs and its condition, as the designer shows it: &lt;d txt="rtf"/&gt;.</summary>
    public virtual void MakeDesc()
    {
        string t = RuleName + " (" + (Enum_RuleType)RuleType + "; " + Op + ")" + Detail() + (string.IsNullOrEmpty(FilterCond) ? "" : " 条件: " + FilterCond);
        System.Text.StringBuilder rtf = new System.Text.StringBuilder(@"{\rtf1 ");
        foreach (char c in t) rtf.Append(c < 128 ? (c == '\\' || c == '{' || c == '}' ? "\\" + c : c.ToString()) : @"\u" + (short)c + "?");
        System.Xml.XmlDocument d = new System.Xml.XmlDocument();
        d.LoadXml("<d/>");
        d.DocumentElement.SetAttribute("txt", rtf.Append('}').ToString());
        RuleDesc = d.OuterXml;
    }
}

public class cRules : List<cRuleBase>
{
    public void Remove(string ruleId) { RemoveAll(r => r.RuleId == ruleId); }
}

/// <summary>One fill of a query rule: the result column FldName (or the expression Expr) into field RtfIdDest.</summary>
public class ESRuleQry_FillItem
{
    public string FldName = "";
    public string Expr = "";
    public int RtfIdDest;
    public int HeadMark;
    public Enum_RuleFillOp Op;
    public Enum_ExpDataType BaseType;
    /// <summary>Its place among the fills (1, 2 ...).</summary>
    public int Seq;
}

/// <summary>The fills of a query rule into table RttIdDest of its template.</summary>
public class ESRuleQry_FillSet
{
    public int RttIdDest;
    /// <summary>The style of table RttIdDest (CESEnum_TabStyle: 1 one record, else a list).</summary>
    public int DestTabStyle = 1;
    public List<ESRuleQry_FillItem> Items = new List<ESRuleQry_FillItem>();
    public void Add(ESRuleQry_FillItem item) { Items.Add(item); }
    public void Clear() { Items.Clear(); }
    [XmlIgnore] public int Count { get { return Items.Count; } }
    public ESRuleQry_FillItem this[int i] { get { return Items[i]; } }
    public bool IfDelRow, FillIfNotMatch, IfClearDataFld, FillAtTop, UnFilterBeforeClear;
    /// <summary>The fills as the formula's list shows them: column->field, comma-joined.</summary>
    public string Desc = "";

    /// <summary>Adds the fill of result column expr into field rtfIdDest (fldName) with operation op.</summary>
    public void Add(int rtfIdDest, string fldName, string expr, int op, int fillNo, int seq, bool isKey, int baseType, int headMark)
    {
        Items.Add(new ESRuleQry_FillItem { RtfIdDest = rtfIdDest, FldName = fldName, Expr = expr, Op = (Enum_RuleFillOp)op, Seq = seq, BaseType = (Enum_ExpDataType)baseType, HeadMark = headMark });
    }

    /// <summary>The fill of a procedure's result column; Nothing when it fills nothing.</summary>
    public ESRuleQry_FillItem GetProcFill(string col) { return Items.Find(i => i.Expr == col); }

    public void MakeDesc(bool other = false) { Desc = string.Join(", ", Items.ConvertAll(i => i.Expr + "->" + i.FldName)); }
    public List<ESRuleQry_FillItem>.Enumerator GetEnumerator() { return Items.GetEnumerator(); }
}

/// <summary>The families of rules a rule list may be asked for (CESType_FilterRule.SuperRuleType).</summary>
public enum CESEnum_SuperRuleType { srtQuery = 1 }
/// <summary>The families by the name a Word template's save-as gives them (TbInput: a template's formulas on its tables).</summary>
public enum SuperRuleType { Enum_SuperRuleType_TbInput = 2 }

/// <summary>Fetch rule (RTypeDgn): RuleSpec the query (table, fields, condition, sort), filled into DestTabLocalName.</summary>
public class cRuleQry : cRuleBase
{
    public string RuleSpec = "";
    public string DestTabLocalName = "";
    public ESRuleQry_FillSet FillManner = new ESRuleQry_FillSet();
    public cRuleQry() { RuleType = (int)Enum_RuleType.RTypeDgn; }
}

/// <summary>Update rule (RTypeDgn_Put): sets fields of the rows of DestTab that meet FilterCond to the values of UpdSpec.</summary>
public class cRuleUpd : cRuleBase
{
    public string DestTab = "";
    public string UpdSpec = "";
    public bool NotTriggerWi;
    public bool UpdTmpCase;
    public bool UpdWfHisData;
    public cRuleUpd() { RuleType = (int)Enum_RuleType.RTypeDgn_Put; }
}

/// <summary>New-record rule (RTypeDgn_Switch): makes a record of template DestRtId from the values of FldSpec.</summary>
public class cRuleNewCase : cRuleBase
{
    public string DestRtId = "";
    public string FldSpec = "";
    public bool NotTriggerWi;
    public bool DistinctFromSelf;
    public cRuleNewCase() { RuleType = (int)Enum_RuleType.RTypeDgn_Switch; }
}

/// <summary>Delete-record rule (RTypeDgn_Label): deletes the records of template DestRtId that meet FilterCond.</summary>
public class cRuleDelCase : cRuleBase
{
    public string DestRtId = "";
    public cRuleDelCase() { RuleType = (int)Enum_RuleType.RTypeDgn_Label; }
}

/// <summary>Insert-detail rule (RTypeDgn_PutDT): appends rows to DestTab (under records of template DestRtId, picked with it; none: of each template it is on) from the values of FldSpec.</summary>
public class cRuleInsDetail : cRuleBase
{
    public string DestTab = "";
    public string DestRtId = "";
    public string FldSpec = "";
    public cRuleInsDetail() { RuleType = (int)Enum_RuleType.RTypeDgn_PutDT; }
}

/// <summary>Delete-detail rule (RTypeDgn_PutDtDelOneGrp): deletes the rows of DestTab under the records FilterCond matches (as an insert-detail rule finds them, DestRtId alike).</summary>
public class cRuleDelDetail : cRuleBase
{
    public string DestTab = "";
    public string DestRtId = "";
    public cRuleDelDetail() { RuleType = (int)Enum_RuleType.RTypeDgn_PutDtDelOneGrp; }
}

/// <summary>System-table rule (SMS, mail, message): sends Content to Receivers.</summary>
public class cRuleInsDT : cRuleBase
{
    public string Receivers = "";
    public string Subject = "";
    public string Content = "";
}

/// <summary>New-Word rule (RTypeDgn_NewWord): makes a document of Word template WordRtId.</summary>
public class cRuleNewWord : cRuleBase
{
    public string WordRtId = "";
    public string FileName = "";
    public bool DistinctFromSelf;
    public bool IfQuickOpen;
    public cRuleNewWord() { RuleType = (int)Enum_RuleType.RTypeDgn_NewWord; }
}

/// <summary>CAD writer rule (RTypeDgn_WriteFSO): writes the template's fields into a drawing of DocType.</summary>
public class cRuleCadWriter : cRuleBase
{
    public CESEnum_CaxDocType DocType;
    public string FldSpec = "";
    public cRuleCadWriter() { RuleType = (int)Enum_RuleType.RTypeDgn_WriteFSO; }
}

public class cRuleQrys : List<cRuleQry> { }
public class cRuleCadWriters : List<cRuleCadWriter> { }
public class cRuleUpds : List<cRuleUpd> { }
public class cRuleNewCases : List<cRuleNewCase> { }
public class cRuleDelCases : List<cRuleDelCase> { }
public class cRuleInsDetails : List<cRuleInsDetail> { }
public class cRuleDelDetails : List<cRuleDelDetail> { }
public class cRuleInsDTs : List<cRuleInsDT> { }
public class cRuleNewWords : List<cRuleNewWord> { }

/// <summary>The formulas of templates (ES_Rule), of any kind, by their shared columns.</summary>
public class cRuleBaseRepo : ESListRepoBase
{
    protected const string cstCols = "RuleId,RtId,RuleName,RuleType,Op,RuleDesc,AppOrder,WftIds,WftNames,AppHide,AppMenu,AppVBA,UseIsNull,FilterCond,ExecConSpec";

    protected static cESParams Id(string ruleId) { return ESUserRepo.Pars("RuleId", ESDataTypes.ESDtString, ruleId); }

    /// <summary>The where clause and its values for a filter: ids, names, templates (comma-separated), kind, task.</summary>
    protected static string Where(CESType_FilterRule f, int ruleType, out cESParams ps)
    {
        List<object> p = new List<object>();
        string w = " where 1=1";
        if (ruleType >= 0) { w += " and RuleType=?"; p.AddRange(new object[] { "RuleType", ESDataTypes.ESDtInt4, ruleType }); }
        if (f != null)
        {
            w += In("RuleId", f.Ids, p) + In("RuleName", f.Names, p) + In("RtId", f.rtIds, p);
            if (ruleType < 0 && f.RuleType > 0) { w += " and RuleType=?"; p.AddRange(new object[] { "RuleType", ESDataTypes.ESDtInt4, f.RuleType }); }
            if (f.wftId > 0) { w += " and concat(',',WftIds,',') like ?"; p.AddRange(new object[] { "Wft", ESDataTypes.ESDtString, "%," + f.wftId + ",%" }); }
        }
        ps = ESUserRepo.Pars(p.ToArray());
        return w;
    }

    private static string In(string col, string list, List<object> p)
    {
        if (string.IsNullOrEmpty(list)) return "";
        string[] a = list.Split(',');
        for (int i = 0; i < a.Length; i++) p.AddRange(new object[] { col + i, ESDataTypes.ESDtString, a[i].Trim() });
        return " and " + col + " in (" + string.Join(",", a.Select(x => "?")) + ")";
    }

    /// <summary>The rules of the filter in their order of application.</summary>
    public cRules GetAll(CESType_FilterRule f)
    {
        cESParams ps;
        List<cRuleBase> l = _List<List<cRuleBase>, cRuleBase>("select " + cstCols + " from ES_Rule" + Where(f, -1, out ps) + " order by AppOrder,RuleId", ps);
        if (l == null) return null;
        cRules r = new cRules();
        r.AddRange(l);
        return r;
    }

    /// <summary>
    /// The rules as &lt;Rules&gt;&lt;Rule .../&gt;: their columns and Spec as attributes; a rule writing into a
    /// table (ManidulateDt) also gives its table and values as &lt;Manners DtNameDest=".."&gt;&lt;m expr=".."/&gt; and DTs.
    /// </summary>
    public bool ToXml(cRules rules, ref string xml)
    {
        try
        {
            XmlDocument d = new XmlDocument();
            XmlElement root = (XmlElement)d.AppendChild(d.CreateElement("Rules"));
            foreach (cRuleBase r in rules)
            {
                XmlElement e = (XmlElement)root.AppendChild(d.CreateElement("Rule"));
                foreach (string c in cstCols.Split(',')) e.SetAttribute(c, Convert.ToString(typeof(cRuleBase).GetField(c).GetValue(r)));
                string spec = Convert.ToString(_Scalar("select Spec from ES_Rule where RuleId=?", Id(r.RuleId)));
                e.SetAttribute("Spec", spec);
                if (r.RuleType != (int)Enum_RuleType.ManidulateDt || spec == "") continue;
                XmlDocument s = new XmlDocument();
                s.LoadXml(spec);
                string dest = s.DocumentElement["DestTab"]?.InnerText ?? "";
                XmlElement m = (XmlElement)e.AppendChild(d.CreateElement("Manners"));
                m.SetAttribute("DtNameDest", dest);
                ((XmlElement)m.AppendChild(d.CreateElement("m"))).SetAttribute("expr", s.DocumentElement["UpdSpec"]?.InnerText ?? "");
                e.SetAttribute("DTs", dest);
            }
            xml = root.OuterXml;
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>Adds the rules of node (as ToXml writes them) to template rtId, each with a new id.</summary>
    public bool FromXml(XmlElement node, string rtId, bool other)
    {
        try
        {
            foreach (XmlElement e in node.SelectNodes("Rule"))
            {
                string spec = e.GetAttribute("Spec");
                XmlElement m = (XmlElement)e.SelectSingleNode("Manners");
                if (m != null && spec != "")
                {
                    XmlDocument s = new XmlDocument();
                    s.LoadXml(spec);
                    s.DocumentElement["DestTab"].InnerText = m.GetAttribute("DtNameDest");
                    s.DocumentElement["UpdSpec"].InnerText = ((XmlElement)m.SelectSingleNode("m")).GetAttribute("expr");
                    spec = s.OuterXml;
                }
                List<object> p = new List<object>();
                foreach (string c in cstCols.Split(','))
                {
                    string v = c == "RuleId" ? DBHelper.GetSysId_s(m_oDba, CESEnum_SysId.SysIdRuleId) : c == "RtId" ? rtId : e.GetAttribute(c);
                    p.AddRange(new object[] { c, ESDataTypes.ESDtString, v == "True" ? "1" : v == "False" ? "0" : v });
                }
                p.AddRange(new object[] { "Spec", ESDataTypes.ESDtString, spec });
                if (!_Exec("insert into ES_Rule (" + cstCols + ",Spec) values (" + string.Join(",", (cstCols + ",Spec").Split(',').Select(x => "?")) + ")", ESUserRepo.Pars(p.ToArray()))) return false;
            }
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    public bool Delete(cRuleBase rule)
    {
        return _Exec("delete from ES_Rule where RuleId=?", Id(rule.RuleId));
    }

    /// <summary>Numbers the rules of ruleIds (comma-separated) 1, 2, ... in that order.</summary>
    public bool SetRuleOrder(string ruleIds)
    {
        string[] a = ruleIds.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries);
        for (int i = 0; i < a.Length; i++)
            if (!_Exec("update ES_Rule set AppOrder=? where RuleId=?", ESUserRepo.Pars("AppOrder", ESDataTypes.ESDtInt4, i + 1, "RuleId", ESDataTypes.ESDtString, a[i]))) return false;
        return true;
    }
}

/// <summary>
/// The formulas of one kind: the shared columns of ES_Rule plus the kind's own fields as XML (Spec).
/// </summary>
public abstract class cRuleRepo<T, L> : cRuleBaseRepo where T : cRuleBase, new() where L : List<T>, new()
{
    private static readonly XmlSerializer s_ser = new XmlSerializer(typeof(T));

    public void ConnectLocal(string db, string key)
    {
        m_oDba = DBHelper.CreateDba2Local(db, key);
        if (m_oDba == null) throw new ESDBException("Cannot connect to the database " + db);
    }

    private int Kind { get { return new T().RuleType; } }

    private L _Read(string where, cESParams ps)
    {
        try
        {
            L l = new L();
            using (IESRecordset rs = m_oDba.ExecQuery("select Spec," + cstCols + " from ES_Rule" + where + " order by AppOrder,RuleId", ps))
                for (; !rs.eof; rs.MoveNext())
                {
                    string spec = Convert.ToString(rs.get_fields(0));
                    T t = string.IsNullOrEmpty(spec) ? new T() : (T)s_ser.Deserialize(new StringReader(spec));
                    l.Add(ESModelRow.Fill(t, rs));
                }
            return l;
        }
        catch (Exception ex) { SetErr(ex); return null; }
    }

    public new L GetAll(CESType_FilterRule f)
    {
        cESParams ps;
        string w = Where(f, f != null && f.RuleType > 0 ? f.RuleType : Kind, out ps);
        return _Read(w, ps);
    }

    /// <summary>The rules of a filter, or of a comma-separated list of ids.</summary>
    public L GetList(object filterOrIds)
    {
        CESType_FilterRule f = filterOrIds as CESType_FilterRule;
        if (f == null) f = new CESType_FilterRule { Ids = Convert.ToString(filterOrIds) };
        cESParams ps;
        return _Read(Where(f, -1, out ps), ps);
    }

    public T GetOne(string ruleId)
    {
        L l = _Read(" where RuleId=?", Id(ruleId));
        if (l == null) return null;
        if (l.Count == 0) { SetErr("表间公式不存在: " + ruleId, -1, CESEnum_ErrType.Customed); return null; }
        return l[0];
    }

    /// <summary>True when no other rule of the template has the rule's name.</summary>
    public bool CheckUnique(T rule)
    {
        try
        {
            return _Scalar("select RuleId from ES_Rule where RtId=? and RuleName=? and RuleId<>?", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rule.RtId, "RuleName", ESDataTypes.ESDtString, rule.RuleName, "RuleId", ESDataTypes.ESDtString, rule.RuleId ?? "")) == null;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    private cESParams Row(T r)
    {
        StringWriter w = new StringWriter();
        s_ser.Serialize(w, r);
        return ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, r.RtId, "RuleName", ESDataTypes.ESDtString, r.RuleName, "RuleType", ESDataTypes.ESDtInt4, r.RuleType,
            "Op", ESDataTypes.ESDtString, r.Op ?? "", "RuleDesc", ESDataTypes.ESDtString, r.RuleDesc ?? "", "WftIds", ESDataTypes.ESDtString, r.WftIds ?? "",
            "WftNames", ESDataTypes.ESDtString, r.WftNames ?? "", "AppHide", ESDataTypes.ESDtInt4, r.AppHide ? 1 : 0, "AppMenu", ESDataTypes.ESDtInt4, r.AppMenu ? 1 : 0,
            "AppVBA", ESDataTypes.ESDtInt4, r.AppVBA ? 1 : 0, "UseIsNull", ESDataTypes.ESDtInt4, r.UseIsNull ? 1 : 0, "FilterCond", ESDataTypes.ESDtString, r.FilterCond ?? "",
            "ExecConSpec", ESDataTypes.ESDtString, r.ExecConSpec ?? "", "Spec", ESDataTypes.ESDtString, w.ToString(), "RuleId", ESDataTypes.ESDtString, r.RuleId);
    }

    private const string cstSet = "RtId=?,RuleName=?,RuleType=?,Op=?,RuleDesc=?,WftIds=?,WftNames=?,AppHide=?,AppMenu=?,AppVBA=?,UseIsNull=?,FilterCond=?,ExecConSpec=?,Spec=?";

    /// <summary>Adds the rule with a new id, last in its template's order; false when its name is taken.</summary>
    public bool Add(T rule)
    {
        try
        {
            if (!CheckUnique(rule)) { if (ErrNumber == 0) SetErr("表间公式名称已存在: " + rule.RuleName, -1, CESEnum_ErrType.Customed); return false; }
            rule.RuleId = DBHelper.GetSysId_s(m_oDba, CESEnum_SysId.SysIdRuleId);
            rule.AppOrder = Convert.ToInt32(_Scalar("select coalesce(max(AppOrder),0)+1 from ES_Rule where RtId=?", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, rule.RtId)));
            if (!_Exec("insert into ES_Rule set " + cstSet + ",RuleId=?", Row(rule))) return false;
            return _Exec("update ES_Rule set AppOrder=? where RuleId=?", ESUserRepo.Pars("AppOrder", ESDataTypes.ESDtInt4, rule.AppOrder, "RuleId", ESDataTypes.ESDtString, rule.RuleId));
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    public bool Update(T rule)
    {
        if (!CheckUnique(rule)) { if (ErrNumber == 0) SetErr("表间公式名称已存在: " + rule.RuleName, -1, CESEnum_ErrType.Customed); return false; }
        return _Exec("update ES_Rule set " + cstSet + " where RuleId=?", Row(rule));
    }

    public bool Delete(string ruleId) { return _Exec("delete from ES_Rule where RuleId=?", Id(ruleId)); }

    public bool CheckUnique(T rule, ref string msg)
    {
        if (CheckUnique(rule)) return true;
        msg = ErrNumber != 0 ? ErrDescription : "表间公式名称已存在: " + rule.RuleName;
        return false;
    }

    public bool Add(T rule, object other, string a = "", string b = "") { return Add(rule); }
    public bool Update(T rule, object other, string a, string b) { return Update(rule); }
    public bool Delete(string ruleId, object other) { return Delete(ruleId); }
    public T GetOne(string ruleId, bool other) { return GetOne(ruleId); }
}

public class cRuleQryRepo : cRuleRepo<cRuleQry, cRuleQrys> { }
public class cRuleUpdRepo : cRuleRepo<cRuleUpd, cRuleUpds> { }
public class cRuleNewCaseRepo : cRuleRepo<cRuleNewCase, cRuleNewCases> { }
public class cRuleDelCaseRepo : cRuleRepo<cRuleDelCase, cRuleDelCases> { }
public class cRuleInsDetailRepo : cRuleRepo<cRuleInsDetail, cRuleInsDetails> { }
public class cRuleDelDetailRepo : cRuleRepo<cRuleDelDetail, cRuleDelDetails> { }
public class cRuleInsDTRepo : cRuleRepo<cRuleInsDT, cRuleInsDTs> { }
public class cRuleNewWordRepo : cRuleRepo<cRuleNewWord, cRuleNewWords> { }

public class cRuleCadWriterRepo : cRuleRepo<cRuleCadWriter, cRuleCadWriters>
{
    /// <summary>The CAD writer rules for drawings of docType.</summary>
    public cRuleCadWriters GetAll(CESEnum_CaxDocType docType)
    {
        cRuleCadWriters l = GetAll((CESType_FilterRule)null);
        if (l == null) return null;
        l.RemoveAll(r => r.DocType != docType);
        return l;
    }
}
