using System;
using System.Collections.Generic;
using System.Text;
using System.Text.RegularExpressions;
using System.Xml;
using CLDBCommon;

/// <summary>
/// An SMS query command (ES_SmCmd, CmdType 0; ES_Obj type 3 with RtId the command's id): the text
/// "name#p1#p2" is answered with RtnSyntax, its ${var} filled from the first row of DataSrc (tables,
/// comma-separated) joined by JoinCond (&lt;joins&gt;&lt;join left op right/&gt;) and filtered by Filter.
/// QryParams: &lt;params&gt;&lt;option name/&gt;; FillManner: &lt;vars&gt;&lt;var name&gt;expression&lt;/var&gt;.
/// </summary>
public class ESSmCmdQry
{
    public int Id;
    public string Name = "";
    public string AppId = "";
    public int CmdType;
    public string CmdDesc = "";
    public string QryParams = "";
    public string RtnSyntax = "";
    public string DataSrc = "";
    public string JoinCond = "";
    public string Filter = "";
    public string FillManner = "";
    public string QryDesc = "";
    public string QrySpec = "";
    /// <summary>The class (ES_TmpClass) a new command's design object lands in.</summary>
    public int ClassId;
    /// <summary>The reply a test (Execute_Test) made.</summary>
    public string RtnVars = "";
    public cBOAcl Acl = new cBOAcl();
    public cBODesignAcl DesignAcl = new cBODesignAcl();
}

/// <summary>
/// An SMS fill command of a template (ES_SmCmd, CmdType 1): "CmdName # table/table", a table's records
/// split by SepaSigR, a record's fields by SepaSigF, each field "name value". Spec: per table of the
/// template "rttId,rtfId,rtfId" joined by "|".
/// </summary>
public class ESSmCmd_Fill
{
    public int CmdId;
    public string CmdName = "";
    public string AppId = "";
    public int CmdType = 1;
    public string RtId = "";
    public string Spec = "";
    public string SepaSigT = "/";
    public string SepaSigR = ":";
    public string SepaSigF = ",";
}

/// <summary>What both SMS command repositories share: the name check over all commands.</summary>
public abstract class ESSmCmdRepoBase : ESListRepoBase
{
    protected const string cstCols = "CmdId,AppId,CmdType,Name,CmdDesc,QryParams,RtnSyntax,DataSrc,JoinCond,Filter,FillManner,QryDesc,QrySpec,RtId,Spec,SepaSigT,SepaSigR,SepaSigF";

    /// <summary>True when no command but cmdId is named name (an SMS starts with it, whatever its kind); false
    /// with ErrNumber 0 when one is, as the callers read it (an earlier call's error is cleared).</summary>
    protected bool _Unique(string name, int cmdId)
    {
        SetErr("", CESEnum_ErrType.Customed);
        try
        {
            return Convert.ToInt32(_Scalar("select count(*) from ES_SmCmd where Name=? and CmdId<>?", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, name, "CmdId", ESDataTypes.ESDtInt4, cmdId))) == 0;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    protected int _NewId(string name)
    {
        return Convert.ToInt32(_Scalar("select CmdId from ES_SmCmd where Name=?", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, name)));
    }
}

public class ESSmCmdQryRepo : ESSmCmdRepoBase
{
    private const string cstAci = "select a.Id,case when a.UserId>0 then 1 else 0 end as AuthBy,a.RoleId,coalesce(r.RoleName,'') as RoleName,a.UserId,coalesce(u.UserName,'') as UserName,a.DeptScope,a.DeptIds,a.DeptNames,a.R"
        + " from ES_BOAci a left join ES_Role r on r.RoleId=a.RoleId left join ES_User u on u.UserId=a.UserId where a.ObjId=? order by a.Id";

    private class Row : ESSmCmdQry { public int CmdId; }

    private int _ObjId(int cmdId)
    {
        object o = _Scalar("select ObjId from ES_Obj where ObjType=3 and RtId=?", ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, cmdId.ToString()));
        return o == null ? 0 : Convert.ToInt32(o);
    }

    /// <summary>The command id, with its rights and designers when withAcl; Nothing and the error when it is not there.</summary>
    public ESSmCmdQry GetOne(int id, bool withAcl)
    {
        Row r = _One<Row>("select " + cstCols + " from ES_SmCmd where CmdType=0 and CmdId=?", ESUserRepo.Pars("CmdId", ESDataTypes.ESDtInt4, id), "短信命令不存在");
        if (r == null) return null;
        r.Id = r.CmdId;
        if (!withAcl) return r;
        try
        {
            cESParams p = ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, _ObjId(id));
            r.Acl = _List<cBOAcl, cBOAci>(cstAci, p);
            List<cBODesignAci> d = _List<List<cBODesignAci>, cBODesignAci>("select d.UserId as DesignerId,u.UserName as DesignerName from ES_BODesigner d join ES_User u on u.UserId=d.UserId where d.ObjId=? order by d.UserId", p);
            if (r.Acl == null || d == null) return null;
            foreach (cBODesignAci x in d) r.DesignAcl.Add(x);
            return r;
        }
        catch (Exception ex) { SetErr(ex); return null; }
    }

    public bool CheckUnique(string name) { return _Unique(name, -1); }

    /// <summary>Adds the command (Id 0, which then takes its new id) or updates it, with its rights and designers.</summary>
    public bool Save(ESSmCmdQry m)
    {
        int uid = m_oConnState.loginInfo.userId;
        bool intran = false;
        BeginTrans(ref intran);
        try
        {
            cESParams v = ESUserRepo.Pars("AppId", ESDataTypes.ESDtString, m.AppId ?? "", "Name", ESDataTypes.ESDtString, m.Name, "CmdDesc", ESDataTypes.ESDtString, m.CmdDesc ?? "",
                "QryParams", ESDataTypes.ESDtString, m.QryParams ?? "", "RtnSyntax", ESDataTypes.ESDtString, m.RtnSyntax ?? "", "DataSrc", ESDataTypes.ESDtString, m.DataSrc ?? "",
                "JoinCond", ESDataTypes.ESDtString, m.JoinCond ?? "", "Filter", ESDataTypes.ESDtString, m.Filter ?? "", "FillManner", ESDataTypes.ESDtString, m.FillManner ?? "",
                "QryDesc", ESDataTypes.ESDtString, m.QryDesc ?? "", "QrySpec", ESDataTypes.ESDtString, m.QrySpec ?? "");
            bool ok;
            if (m.Id == 0)
            {
                ok = _Exec("insert into ES_SmCmd (AppId,CmdType,Name,CmdDesc,QryParams,RtnSyntax,DataSrc,JoinCond,Filter,FillManner,QryDesc,QrySpec) values (?,0,?,?,?,?,?,?,?,?,?,?)", v);
                if (ok) m.Id = _NewId(m.Name);
                ok = ok && _Exec("insert into ES_Obj (ObjType,Name,RtId,ClassId,CreUid,CreTime) values (3,?,?,?,?,?)", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, m.Name, "RtId", ESDataTypes.ESDtString, m.Id.ToString(), "ClassId", ESDataTypes.ESDtInt4, m.ClassId, "CreUid", ESDataTypes.ESDtInt4, uid, "CreTime", ESDataTypes.esDateTime, DateTime.Now));
            }
            else
            {
                v.SetValue(-1, "CmdId", m.Id, ESDataTypes.ESDtInt4, false);
                ok = _Exec("update ES_SmCmd set AppId=?,Name=?,CmdDesc=?,QryParams=?,RtnSyntax=?,DataSrc=?,JoinCond=?,Filter=?,FillManner=?,QryDesc=?,QrySpec=? where CmdId=?", v)
                    && _Exec("update ES_Obj set Name=?,UpdUid=?,UpdTime=? where ObjType=3 and RtId=?", ESUserRepo.Pars("Name", ESDataTypes.ESDtString, m.Name, "UpdUid", ESDataTypes.ESDtInt4, uid, "UpdTime", ESDataTypes.esDateTime, DateTime.Now, "RtId", ESDataTypes.ESDtString, m.Id.ToString()));
            }
            int objId = ok ? _ObjId(m.Id) : 0;
            cESParams o = ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, objId);
            ok = ok && _Exec("delete from ES_BOAci where ObjId=?", o);
            foreach (cBOAci a in m.Acl)
            {
                string names = a.DeptNames ?? "";
                if (names == "" && !string.IsNullOrEmpty(a.DeptIds))
                {
                    List<string> l = new List<string>();
                    foreach (string d in a.DeptIds.Split(','))
                        l.Add(Convert.ToString(_Scalar("select DeptName from ES_Dept where DeptId=?", ESUserRepo.Pars("DeptId", ESDataTypes.ESDtInt4, Convert.ToInt32(d)))));
                    names = string.Join(",", l);
                }
                ok = ok && _Exec("insert into ES_BOAci (ObjId,RoleId,UserId,DeptScope,DeptIds,DeptNames,R) values (?,?,?,?,?,?,1)",
                    ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, objId, "RoleId", ESDataTypes.ESDtInt4, a.RoleId, "UserId", ESDataTypes.ESDtInt4, a.UserId, "DeptScope", ESDataTypes.ESDtInt4, (int)a.DeptScope,
                        "DeptIds", ESDataTypes.ESDtString, a.DeptIds ?? "", "DeptNames", ESDataTypes.ESDtString, names));
            }
            ok = ok && _Exec("delete from ES_BODesigner where ObjId=?", o);
            foreach (cBODesignAci d in m.DesignAcl.Values)
                ok = ok && _Exec("insert into ES_BODesigner (ObjId,UserId) values (?,?)", ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, objId, "UserId", ESDataTypes.ESDtInt4, d.DesignerId));
            if (ok) ok = CommitTrans(ref intran);
            return ok;
        }
        catch (Exception ex) { SetErr(ex); return false; }
        finally { EndTrans(intran); }
    }

    /// <summary>Removes the command id with its design object, rights and designers.</summary>
    public bool Delete(int id)
    {
        bool intran = false;
        BeginTrans(ref intran);
        cESParams o = ESUserRepo.Pars("ObjId", ESDataTypes.ESDtInt4, _ObjId(id));
        bool ok = _Exec("delete from ES_BOAci where ObjId=?", o) && _Exec("delete from ES_BODesigner where ObjId=?", o) && _Exec("delete from ES_Obj where ObjId=?", o)
            && _Exec("delete from ES_SmCmd where CmdId=?", ESUserRepo.Pars("CmdId", ESDataTypes.ESDtInt4, id));
        if (ok) ok = CommitTrans(ref intran);
        EndTrans(intran);
        return ok;
    }

    /// <summary>
    /// Answers the SMS text ("name#p1#p2...") with msg: each parameter named in an expression (the
    /// filter, the join, the variables; tables' fields written "table.field") stands for its value,
    /// the first row found fills the variables, and msg.RtnVars takes the reply.
    /// </summary>
    public bool Execute_Test(ESSmCmdQry msg, string text)
    {
        try
        {
            string[] parts = text.Split('#');
            if (!string.Equals(parts[0].Trim(), msg.Name, StringComparison.OrdinalIgnoreCase)) { SetErr("短信命令名称不符: " + parts[0], CESEnum_ErrType.Customed); return false; }
            Dictionary<string, string> pv = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            if (!string.IsNullOrEmpty(msg.QryParams))
            {
                XmlDocument pd = new XmlDocument();
                pd.LoadXml(msg.QryParams);
                int i = 1;
                foreach (XmlNode n in pd.DocumentElement.ChildNodes)
                {
                    if (i >= parts.Length) { SetErr("缺少参数: " + ((XmlElement)n).GetAttribute("name"), CESEnum_ErrType.Customed); return false; }
                    pv[((XmlElement)n).GetAttribute("name")] = parts[i++].Trim();
                }
            }
            List<string> names = new List<string>();
            List<string> exps = new List<string>();
            if (!string.IsNullOrEmpty(msg.FillManner))
            {
                XmlDocument vd = new XmlDocument();
                vd.LoadXml(msg.FillManner);
                foreach (XmlElement v in vd.DocumentElement.ChildNodes) { names.Add(v.GetAttribute("name")); exps.Add(v.InnerText); }
            }
            string reply = msg.RtnSyntax ?? "";
            if (names.Count > 0)
            {
                cESParams ps = new cESParams();
                StringBuilder sql = new StringBuilder("select ");
                for (int i = 0; i < exps.Count; i++) sql.Append(i == 0 ? "" : ",").Append(_Sql(exps[i], pv, ps)).Append(" as v").Append(i);
                if (!string.IsNullOrEmpty(msg.DataSrc))
                {
                    sql.Append(" from ");
                    string[] ts = msg.DataSrc.Split(',');
                    for (int i = 0; i < ts.Length; i++) sql.Append(i == 0 ? "" : ",").Append("[").Append(ts[i].Trim()).Append("]");
                    List<string> w = new List<string>();
                    if (!string.IsNullOrEmpty(msg.JoinCond))
                    {
                        XmlDocument jd = new XmlDocument();
                        jd.LoadXml(msg.JoinCond);
                        foreach (XmlElement j in jd.DocumentElement.ChildNodes)
                            w.Add(_Sql(j.GetAttribute("left"), pv, ps) + j.GetAttribute("op") + _Sql(j.GetAttribute("right"), pv, ps));
                    }
                    if (!string.IsNullOrEmpty(msg.Filter)) w.Add("(" + _Sql(msg.Filter, pv, ps) + ")");
                    if (w.Count > 0) sql.Append(" where ").Append(string.Join(" and ", w));
                }
                string[] vals = new string[names.Count];
                using (IESRecordset rs = m_oDba.ExecQuery(sql.ToString(), ps))
                {
                    if (rs.eof) { SetErr("没有查到数据", CESEnum_ErrType.Customed); return false; }
                    for (int i = 0; i < vals.Length; i++) vals[i] = Convert.ToString(rs.get_fields(i));
                }
                for (int i = 0; i < names.Count; i++) reply = reply.Replace("${" + names[i] + "}", vals[i]);
            }
            msg.RtnVars = reply;
            return true;
        }
        catch (Exception ex) { SetErr(ex); return false; }
    }

    /// <summary>An expression as SQL: "table.field" as [table].[field], a parameter's name as a parameter with its value.</summary>
    private static string _Sql(string exp, Dictionary<string, string> pv, cESParams ps)
    {
        return Regex.Replace(exp ?? "", @"'[^']*'|([\p{L}_][\p{L}\p{N}_]*)\.([\p{L}_][\p{L}\p{N}_]*)|[\p{L}_][\p{L}\p{N}_]*", m =>
        {
            if (m.Value.StartsWith("'")) return m.Value;
            if (m.Groups[1].Success) return "[" + m.Groups[1].Value + "].[" + m.Groups[2].Value + "]";
            string val;
            if (!pv.TryGetValue(m.Value, out val)) return m.Value;
            ps.SetValue(-1, "p" + ps.count, val, ESDataTypes.ESDtString, false);
            return "?";
        });
    }
}

public class ESSmCmdFillRepo : ESSmCmdRepoBase
{
    /// <summary>The fill command of the template key (keyName ESKN_RTTABLEID) or of the command id; Nothing when it has none.</summary>
    public ESSmCmd_Fill GetOne(CESEnum_KeyName keyName, object key, bool other)
    {
        bool byRt = keyName == CESEnum_KeyName.ESKN_RTTABLEID;
        List<ESSmCmd_Fill> l = _List<List<ESSmCmd_Fill>, ESSmCmd_Fill>("select CmdId,Name as CmdName,AppId,CmdType,RtId,Spec,SepaSigT,SepaSigR,SepaSigF from ES_SmCmd where CmdType=1 and " + (byRt ? "RtId=?" : "CmdId=?"),
            byRt ? ESUserRepo.Pars("RtId", ESDataTypes.ESDtString, Convert.ToString(key)) : ESUserRepo.Pars("CmdId", ESDataTypes.ESDtInt4, Convert.ToInt32(key)));
        return l == null || l.Count == 0 ? null : l[0];
    }

    /// <summary>True when no other command (than cmd) is named name.</summary>
    public bool CheckUnique(ESSmCmd_Fill cmd, string name) { return _Unique(name, cmd.CmdId); }

    public bool Save(ESSmCmd_Fill c)
    {
        cESParams v = ESUserRepo.Pars("AppId", ESDataTypes.ESDtString, c.AppId ?? "", "Name", ESDataTypes.ESDtString, c.CmdName, "RtId", ESDataTypes.ESDtString, c.RtId, "Spec", ESDataTypes.ESDtString, c.Spec ?? "",
            "SepaSigT", ESDataTypes.ESDtString, c.SepaSigT, "SepaSigR", ESDataTypes.ESDtString, c.SepaSigR, "SepaSigF", ESDataTypes.ESDtString, c.SepaSigF);
        if (c.CmdId != 0)
        {
            v.SetValue(-1, "CmdId", c.CmdId, ESDataTypes.ESDtInt4, false);
            return _Exec("update ES_SmCmd set AppId=?,Name=?,RtId=?,Spec=?,SepaSigT=?,SepaSigR=?,SepaSigF=? where CmdId=?", v);
        }
        if (!_Exec("insert into ES_SmCmd (AppId,Name,RtId,Spec,SepaSigT,SepaSigR,SepaSigF,CmdType) values (?,?,?,?,?,?,?,1)", v)) return false;
        c.CmdId = _NewId(c.CmdName);
        return true;
    }

    public bool Delete(int cmdId)
    {
        return _Exec("delete from ES_SmCmd where CmdType=1 and CmdId=?", ESUserRepo.Pars("CmdId", ESDataTypes.ESDtInt4, cmdId));
    }

    /// <summary>
    /// Reads the SMS text by cmd into dtls (&lt;tables&gt;&lt;table id&gt;&lt;rec&gt;&lt;fld id name&gt;value ...); false,
    /// with the reason in dtls' error attribute, when the name, a table or a field does not fit.
    /// </summary>
    public bool parseXml2(ESSmCmd_Fill cmd, string text, ref string dtls)
    {
        XmlDocument d = new XmlDocument();
        XmlElement root = d.CreateElement("tables");
        d.AppendChild(root);
        try
        {
            int k = text.IndexOf('#');
            if (k < 0 || text.Substring(0, k).Trim() != cmd.CmdName) return _Fail(root, ref dtls, "短信代号不符");
            string[] specs = (cmd.Spec ?? "").Split('|');
            string[] tabs = text.Substring(k + 1).Split(new[] { cmd.SepaSigT }, StringSplitOptions.None);
            if (tabs.Length > specs.Length) return _Fail(root, ref dtls, "表的数目多于模板的表");
            for (int t = 0; t < tabs.Length; t++)
            {
                string[] ids = specs[t].Split(',');
                XmlElement te = (XmlElement)root.AppendChild(d.CreateElement("table"));
                te.SetAttribute("id", ids[0]);
                Dictionary<string, string> flds = new Dictionary<string, string>();
                for (int i = 1; i < ids.Length; i++)
                    flds[Convert.ToString(_Scalar("select coalesce(nullif(f.Alias,''),d.FldName) from ES_Rtf f join ES_DtFld d on d.FldId=f.FldId where f.RtfId=?", ESUserRepo.Pars("RtfId", ESDataTypes.ESDtInt4, Convert.ToInt32(ids[i]))))] = ids[i];
                if (tabs[t].Trim() == "") continue;
                foreach (string rec in tabs[t].Split(new[] { cmd.SepaSigR }, StringSplitOptions.None))
                {
                    XmlElement re = (XmlElement)te.AppendChild(d.CreateElement("rec"));
                    foreach (string f in rec.Split(new[] { cmd.SepaSigF }, StringSplitOptions.None))
                    {
                        string s = f.Trim();
                        int sp = s.IndexOf(' ');
                        string name = sp < 0 ? s : s.Substring(0, sp);
                        if (!flds.ContainsKey(name)) return _Fail(root, ref dtls, "字段不在短信填报中: " + name);
                        XmlElement fe = (XmlElement)re.AppendChild(d.CreateElement("fld"));
                        fe.SetAttribute("id", flds[name]);
                        fe.SetAttribute("name", name);
                        fe.InnerText = sp < 0 ? "" : s.Substring(sp + 1).Trim();
                    }
                }
            }
            dtls = root.OuterXml;
            return true;
        }
        catch (Exception ex) { return _Fail(root, ref dtls, ex.Message); }
    }

    private static bool _Fail(XmlElement root, ref string dtls, string why)
    {
        root.SetAttribute("error", why);
        dtls = root.OuterXml;
        return false;
    }

    /// <summary>Explains dtls (parseXml2's) line by line in result: the reason it failed, or each record's fields and values.</summary>
    public void parseStr2(ESSmCmd_Fill cmd, string dtls, ref string result)
    {
        StringBuilder sb = new StringBuilder();
        try
        {
            XmlDocument d = new XmlDocument();
            d.LoadXml(dtls);
            if (d.DocumentElement.GetAttribute("error") != "") sb.AppendLine(d.DocumentElement.GetAttribute("error"));
            int t = 0;
            foreach (XmlElement te in d.DocumentElement.ChildNodes)
            {
                t++;
                int r = 0;
                foreach (XmlElement re in te.ChildNodes)
                {
                    List<string> l = new List<string>();
                    foreach (XmlElement fe in re.ChildNodes) l.Add(fe.GetAttribute("name") + "=" + fe.InnerText);
                    sb.AppendLine("表" + t + " 记录" + (++r) + ": " + string.Join(", ", l));
                }
            }
        }
        catch (Exception ex) { sb.AppendLine(ex.Message); }
        result = sb.ToString();
    }
}
