using System;
using System.Collections.Generic;
using System.Text;
using CLDBCommon;

namespace ESCore
{
    /// <summary>
    /// The designer's expressions: the functions and system variables they may use (GetOptions,
    /// GetSysVar) and their check (Verify): quotes and brackets closed, functions known, system
    /// variables (written &lt;name&gt;) known.
    /// </summary>
    /// <summary>The variable groups an expression's options offer.</summary>
    public struct CESType_ExpOptionExists
    {
        public bool hasDT_SysVar_Rep;
        public bool hasInputVar;
        public bool hasSysVar_Rep;
        public bool hasSysVar_User;
        public bool hasSysVar_CurrentForm;
    }

    public class cExpressionWrapper : BaseDBOperator
    {
        private static readonly string[][] s_Funcs =
        {
            new[] { "字符串", "Left(s,n)", "Right(s,n)", "Mid(s,start,n)", "Len(s)", "Trim(s)", "Upper(s)", "Lower(s)", "Replace(s,find,with)", "MD5(s)", "BASE64(s)" },
            new[] { "数值", "Abs(x)", "Round(x,n)", "Int(x)", "Max(a,b)", "Min(a,b)" },
            new[] { "日期", "Now()", "Date()", "Year(d)", "Month(d)", "Day(d)", "DateAdd(unit,n,d)", "DateDiff(unit,d1,d2)" },
            new[] { "逻辑", "IIf(cond,a,b)", "IsNull(x)" },
        };

        private static readonly string[][] s_SysVars =
        {
            new[] { "{vUserId}", "用户ID" }, new[] { "{vUserLogin}", "登录名" }, new[] { "{vUserName}", "用户名" },
            new[] { "{vUserPwd}", "登录密码" }, new[] { "{vDeptName}", "部门" }, new[] { "{vDate}", "当前日期" },
            new[] { "{vNow}", "当前时间" }, new[] { "{vTimeStamp}", "时间戳" },
        };

        /// <summary>Which variable groups the options offer (the designers that pick fields turn them all off).</summary>
        public CESType_ExpOptionExists expOptionExists;

        private string m_sRtId = "";
        private string m_sDts = "";

        public void Conn(CESTypeConnState st)
        {
            m_oConnState = st;
            m_oDba = DBHelper.CreateDba(st, "");
        }

        /// <summary>The template (table) whose fields the expressions may name.</summary>
        public void setRt(string rtId) { m_sRtId = rtId ?? ""; }

        /// <summary>The data tables ("a,b") whose fields the expressions may name.</summary>
        public void setDts(string dts) { m_sDts = dts ?? ""; }

        /// <summary>The functions by category: &lt;options&gt;&lt;functions&gt;&lt;category name&gt;&lt;fn syntax/&gt;...</summary>
        public string GetOptions()
        {
            StringBuilder sb = new StringBuilder("<options><functions>");
            foreach (string[] cat in s_Funcs)
            {
                sb.Append("<category name=\"").Append(cat[0]).Append("\">");
                for (int i = 1; i < cat.Length; i++) sb.Append("<fn syntax=\"").Append(cat[i]).Append("\"/>");
                sb.Append("</category>");
            }
            return sb.Append("</functions></options>").ToString();
        }

        /// <summary>A data table's fields as options: &lt;type name="&amp;lt;dt&amp;gt;"&gt;&lt;fn syntax="dt.field"/&gt;...&lt;/type&gt;; "" and the error when the table is unknown.</summary>
        public string GetOptions_DT(string dtName)
        {
            ESDBTableRepo repo = new ESDBTableRepo();
            repo.dba = m_oDba;
            ESDBTable t = repo.GetOne(dtName, true);
            if (t == null) { SetErr(repo.ErrDescription, CESEnum_ErrType.Customed); return ""; }
            System.Xml.XmlDocument doc = new System.Xml.XmlDocument();
            System.Xml.XmlElement root = doc.CreateElement("type");
            root.SetAttribute("name", "<" + t.Name + ">");
            foreach (ESDBField f in t.Fields)
                ((System.Xml.XmlElement)root.AppendChild(doc.CreateElement("fn"))).SetAttribute("syntax", t.Name + "." + f.Name);
            return root.OuterXml;
        }

        /// <summary>The tables of template rtId as options, each field as 本报表.table.field: &lt;types&gt;&lt;type name="&amp;lt;本报表.table&amp;gt;"&gt;&lt;fn syntax/&gt;...; "" and the error when they can't be read.</summary>
        public string GetOptions_rtts(string rtId, bool withHidden, bool other)
        {
            ESRtTableRepo repo = new ESRtTableRepo();
            repo.dba = m_oDba;
            ESRtTables ts = repo.GetRtTablesOnRt(rtId, true);
            if (ts == null) { SetErr(repo.ErrDescription, CESEnum_ErrType.Customed); return ""; }
            System.Xml.XmlDocument doc = new System.Xml.XmlDocument();
            System.Xml.XmlElement root = doc.CreateElement("types");
            foreach (ESRtTable t in ts)
            {
                System.Xml.XmlElement e = (System.Xml.XmlElement)root.AppendChild(doc.CreateElement("type"));
                e.SetAttribute("name", "<本报表." + t.Name + ">");
                foreach (ESRtField f in t.Fields)
                    if (withHidden || !f.Hidden) ((System.Xml.XmlElement)e.AppendChild(doc.CreateElement("fn"))).SetAttribute("syntax", "本报表." + t.Name + "." + f.Name);
            }
            return root.OuterXml;
        }

        /// <summary>The system variables: names (as written between &lt; &gt;) and their codes, each comma-joined in the same order.</summary>
        public void GetSysVar(ref string names, ref string codes, bool withValues = false)
        {
            List<string> n = new List<string>(), c = new List<string>();
            foreach (string[] v in s_SysVars) { c.Add(v[0]); n.Add(v[1]); }
            names = string.Join(",", n);
            codes = string.Join(",", c);
        }

        /// <summary>True when exp names a field ("table.field") of one of the tables dts (comma-separated).</summary>
        public bool checkDtInsExp(string dts, string exp)
        {
            foreach (string t in (dts ?? "").Split(','))
                if (t.Trim() != "" && System.Text.RegularExpressions.Regex.IsMatch(exp ?? "", @"(?<![\p{L}\p{N}_])" + System.Text.RegularExpressions.Regex.Escape(t.Trim()) + @"\."))
                    return true;
            return false;
        }

        /// <summary>
        /// Checks exp; true with the trimmed expression in result, else false with the reason in
        /// ErrDescription and its 1-based position in errPos. An empty expression passes when allowNull.
        /// </summary>
        public bool Verify(object resultType, string exp, ref string result, bool allowNull, ref int errPos)
        {
            SetErr("", CESEnum_ErrType.Customed);
            errPos = 0;
            exp = (exp ?? "").Trim();
            if (exp == "")
            {
                if (allowNull) { result = ""; return true; }
                return Fail("表达式不能为空", 1, ref errPos);
            }
            Stack<KeyValuePair<char, int>> open = new Stack<KeyValuePair<char, int>>();
            for (int i = 0; i < exp.Length; i++)
            {
                char ch = exp[i];
                if (ch == '"' || ch == '\'')
                {
                    int end = exp.IndexOf(ch, i + 1);
                    if (end < 0) return Fail("引号没有结束", i + 1, ref errPos);
                    i = end;
                }
                else if (ch == '<')
                {
                    int end = exp.IndexOf('>', i + 1);
                    if (end > i + 1 && IsSysVarName(exp.Substring(i + 1, end - i - 1))) i = end;
                    else if (end > i + 1 && !IsOperatorContext(exp, i)) return Fail("未知的系统变量 " + exp.Substring(i, end - i + 1), i + 1, ref errPos);
                }
                else if (ch == '(' || ch == '[') open.Push(new KeyValuePair<char, int>(ch, i));
                else if (ch == ')' || ch == ']')
                {
                    if (open.Count == 0 || open.Pop().Key != (ch == ')' ? '(' : '[')) return Fail("括号不匹配", i + 1, ref errPos);
                }
                else if (char.IsLetter(ch) && (i == 0 || !char.IsLetterOrDigit(exp[i - 1]) && exp[i - 1] != '_' && exp[i - 1] != '.'))
                {
                    int j = i;
                    while (j < exp.Length && (char.IsLetterOrDigit(exp[j]) || exp[j] == '_')) j++;
                    int k = j;
                    while (k < exp.Length && exp[k] == ' ') k++;
                    if (k < exp.Length && exp[k] == '(' && !IsFunction(exp.Substring(i, j - i)))
                        return Fail("未知的函数 " + exp.Substring(i, j - i), i + 1, ref errPos);
                    i = j - 1;
                }
            }
            if (open.Count > 0) return Fail("括号没有结束", open.Peek().Value + 1, ref errPos);
            result = exp;
            return true;
        }

        private bool Fail(string msg, int pos, ref int errPos)
        {
            SetErr(msg, CESEnum_ErrType.Customed);
            errPos = pos;
            return false;
        }

        /// <summary>A '&lt;' that compares (a &lt; b, a &lt;= b, a &lt;&gt; b) rather than opens a variable.</summary>
        private static bool IsOperatorContext(string exp, int i)
        {
            return i + 1 < exp.Length && (exp[i + 1] == ' ' || exp[i + 1] == '=' || exp[i + 1] == '>' || char.IsDigit(exp[i + 1]));
        }

        private static bool IsSysVarName(string name)
        {
            foreach (string[] v in s_SysVars) if (v[1] == name || v[0] == name) return true;
            return false;
        }

        private static bool IsFunction(string name)
        {
            foreach (string[] cat in s_Funcs)
                for (int i = 1; i < cat.Length; i++)
                    if (cat[i].StartsWith(name + "(", StringComparison.OrdinalIgnoreCase)) return true;
            return false;
        }

        /// <summary>Drops from exp the terms (joined by and / or) that name a field of one of the tables dts ("a,b").</summary>
        public void removeDt(string dts, ref string exp, int useFor = 0)
        {
            string[] parts = System.Text.RegularExpressions.Regex.Split(exp ?? "", @"(\s+(?:and|or)\s+)", System.Text.RegularExpressions.RegexOptions.IgnoreCase);
            List<string> keep = new List<string>();
            for (int i = 0; i < parts.Length; i += 2)
            {
                if (checkDtInsExp(dts, parts[i])) continue;
                if (keep.Count > 0) keep.Add(parts[i - 1]);
                keep.Add(parts[i]);
            }
            exp = string.Join("", keep).Trim();
        }
    }
}
