// Stands in for SQL Server's T-SQL dialect: rewrites the T-SQL constructs that KeepDB's SQL
// writes (top n, getdate(), isnull, db..table, #temp tables, select ... into, identity columns,
// object_id guards, '%'+x+'%', nvarchar(max), "on primary", row_number() ... ,*) into MariaDB SQL,
// and a procedure call's output arguments (OutArgs). Everything else passes unchanged; string literals
// are never touched.
using System.Collections.Generic;
using System.Text;
using System.Text.RegularExpressions;
using MySqlConnector;

namespace SqlServerStandIn
{
    public static class TSql
    {
        private const RegexOptions I = RegexOptions.IgnoreCase;
        private const string Lit = @"N?\u0001\d+\u0001";

        public static string ToMariaDb(string sql)
        {
            if (string.IsNullOrEmpty(sql)) return sql;
            List<string> lits = new List<string>();
            string s = _MaskLiterals(sql, lits);

            // object_id guards of create/drop table
            s = Regex.Replace(s, @"if\s+object_id\s*\(\s*" + Lit + @"\s*,\s*" + Lit + @"\s*\)\s+is\s+null\s+create\s+table\s+", "create table if not exists ", I);
            s = Regex.Replace(s, @"if\s+object_id\s*\(\s*" + Lit + @"\s*,\s*" + Lit + @"\s*\)\s+is\s+not\s+null\s+drop\s+table\s+", "drop table if exists ", I);
            s = Regex.Replace(s, @"if\s+exists\s*\(\s*select\s+\*\s+from\s+tempdb\.dbo\.sysobjects\s+where\s+id\s*=\s*object_id\s*\(\s*" + Lit + @"\s*\)\s*\)\s*drop\s+table\s+", "drop temporary table if exists ", I);

            // select [identity(int,1,1) as c,] cols into #t from ...
            s = Regex.Replace(s, @"^\s*select\s+(?:identity\s*\(\s*int\s*,\s*1\s*,\s*1\s*\)\s+as\s+(\w+)\s*,\s*)?(.*?)\s+into\s+(#\w+)\s+from\s+", m =>
                "drop temporary table if exists " + m.Groups[3].Value + "; create temporary table " + m.Groups[3].Value
                + (m.Groups[1].Success ? " (" + m.Groups[1].Value + " int auto_increment primary key)" : "")
                + " select " + m.Groups[2].Value + " from ", I | RegexOptions.Singleline);

            s = _Top2Limit(s);
            s = _RowNumberStar(s);

            s = Regex.Replace(s, @"convert\s*\(\s*nvarchar\s*\(\s*10\s*\)\s*,\s*getdate\s*\(\s*\)\s*,\s*120\s*\)", "date_format(now(),'%Y-%m-%d')", I);
            s = Regex.Replace(s, @"\bgetdate\s*\(\s*\)", "now()", I);
            s = Regex.Replace(s, @"\bisnull\s*\(", "ifnull(", I);
            s = Regex.Replace(s, @"(\]|\w)\.\.(\[|\w)", "$1.$2");
            // a #table is gone with the connection the given code used for it; here the connection is kept, so it is made anew
            s = Regex.Replace(s, @"\bcreate\s+table\s+(\[?)#", "create or replace temporary table $1#", I);
            s = Regex.Replace(s, @"#(\w+)", "tmp_$1");
            s = Regex.Replace(s, "(" + Lit + @")\s*\+\s*(\[[^\]]+\](?:\.\[[^\]]+\])*|\w+(?:\.\w+)*)\s*\+\s*(" + Lit + ")", "concat($1,$2,$3)");

            // column types and index options
            s = Regex.Replace(s, @"\bn?varchar\s*\(\s*max\s*\)|\bntext\b", "longtext", I);
            s = Regex.Replace(s, @"\bvarbinary\s*\(\s*max\s*\)|(?<=\]\s+)image\b", "longblob", I);
            s = Regex.Replace(s, @"\bidentity\s*\(\s*\d+\s*,\s*\d+\s*\)", "auto_increment", I);
            s = Regex.Replace(s, @"^(\s*create\s+(?:unique\s+)?)(?:clustered\s+|nonclustered\s+)?(index\b.*?\))\s+on\s+\[?primary\]?\s*$", "$1$2", I | RegexOptions.Singleline);

            return _UnmaskLiterals(s, lits);
        }

        /// <summary>
        /// "call p(a,b)": T-SQL takes any value for a procedure's output parameter, MariaDB only a variable; so
        /// each OUT or INOUT argument of cmd's call goes in through a session variable that first takes its value.
        /// The arguments so taken come back, each as its text and its variable (for OutValues after the call).
        /// </summary>
        public static List<KeyValuePair<string, string>> OutArgs(MySqlCommand cmd)
        {
            List<KeyValuePair<string, string>> outs = new List<KeyValuePair<string, string>>();
            List<string> lits = new List<string>();
            string s = _MaskLiterals(cmd.CommandText, lits);
            Match m = Regex.Match(s, @"^\s*call\s+(?:[\w\[\]`]+\.)*[\[`]?(\w+)[\]`]?\s*\((.*)\)\s*$", I | RegexOptions.Singleline);
            if (!m.Success) return outs;
            List<string> modes = new List<string>();
            using (MySqlCommand q = new MySqlCommand("select PARAMETER_MODE from information_schema.PARAMETERS where SPECIFIC_SCHEMA=database() and SPECIFIC_NAME=@n and ORDINAL_POSITION>0 order by ORDINAL_POSITION", cmd.Connection, cmd.Transaction))
            {
                q.Parameters.AddWithValue("@n", m.Groups[1].Value);
                using (MySqlDataReader r = q.ExecuteReader())
                    while (r.Read()) modes.Add(r.GetString(0));
            }
            string[] args = m.Groups[2].Value.Split(',');
            string set = "";
            for (int i = 0; i < args.Length && i < modes.Count; i++)
            {
                if (modes[i] == "IN") continue;
                set += "set @_out" + i + "=" + args[i].Trim() + "; ";
                outs.Add(new KeyValuePair<string, string>(args[i].Trim(), "@_out" + i));
                args[i] = "@_out" + i;
            }
            Group g = m.Groups[2];
            if (set != "") cmd.CommandText = _UnmaskLiterals(set + s.Substring(0, g.Index) + string.Join(",", args) + s.Substring(g.Index + g.Length), lits);
            return outs;
        }

        /// <summary>
        /// After the call: T-SQL gives an output parameter's value back in the parameter; so each parameter of cmd
        /// that went in as an OUT or INOUT argument (outs, as OutArgs gave them) takes its variable's value and
        /// is marked InputOutput.
        /// </summary>
        public static void OutValues(MySqlCommand cmd, List<KeyValuePair<string, string>> outs)
        {
            if (outs == null || outs.Count == 0) return;
            List<string> vars = new List<string>();
            foreach (KeyValuePair<string, string> o in outs) vars.Add(o.Value);
            using (MySqlCommand q = new MySqlCommand("select " + string.Join(",", vars), cmd.Connection, cmd.Transaction))
            using (MySqlDataReader r = q.ExecuteReader())
                if (r.Read())
                    for (int i = 0; i < outs.Count; i++)
                        if (cmd.Parameters.Contains(outs[i].Key))
                        {
                            cmd.Parameters[outs[i].Key].Direction = System.Data.ParameterDirection.InputOutput;
                            cmd.Parameters[outs[i].Key].Value = r.GetValue(i);
                        }
        }

        /// <summary>select [distinct] top n ... becomes select [distinct] ... limit n, at the end of that select.</summary>
        private static string _Top2Limit(string s)
        {
            Regex r = new Regex(@"\bselect\s+(distinct\s+)?top\s+(\d+)\s+", I);
            Match m;
            while ((m = r.Match(s)).Success)
            {
                int end = _ScopeEnd(s, m.Index + m.Length);
                s = s.Substring(0, end) + " limit " + m.Groups[2].Value + s.Substring(end);
                s = s.Substring(0, m.Index) + "select " + m.Groups[1].Value + s.Substring(m.Index + m.Length);
            }
            return s;
        }

        /// <summary>The end of the statement or sub-query that goes on at pos: its closing parenthesis, a ; or the end.</summary>
        private static int _ScopeEnd(string s, int pos)
        {
            int depth = 0;
            for (int i = pos; i < s.Length; i++)
            {
                char c = s[i];
                if (c == '(') depth++;
                else if (c == ')')
                {
                    if (depth == 0) return i;
                    depth--;
                }
                else if (c == ';' && depth == 0) return i;
            }
            return s.Length;
        }

        /// <summary>"row_number() over (...) _rowNum,* from (q) a" becomes "..., a.* from (q) a" (a bare * may only come first).</summary>
        private static string _RowNumberStar(string s)
        {
            Regex r = new Regex(@"(\)\s*_rowNum\s*,\s*)\*(\s+from\s+\()", I);
            Match m = r.Match(s);
            while (m.Success)
            {
                int open = m.Index + m.Length - 1;
                int close = _ScopeEnd(s, open + 1);
                Match a = Regex.Match(s.Substring(close + 1), @"^\s*(?:as\s+)?(\w+)", I);
                if (!a.Success) break;
                s = s.Substring(0, m.Groups[1].Index + m.Groups[1].Length) + a.Groups[1].Value + ".*" + s.Substring(m.Groups[2].Index);
                m = r.Match(s, m.Index + m.Length);
            }
            return s;
        }

        private static string _MaskLiterals(string s, List<string> lits)
        {
            StringBuilder sb = new StringBuilder();
            int i = 0;
            while (i < s.Length)
            {
                if (s[i] != '\'')
                {
                    sb.Append(s[i++]);
                    continue;
                }
                int j = i + 1;
                while (j < s.Length)
                {
                    if (s[j] == '\'')
                    {
                        if (j + 1 < s.Length && s[j + 1] == '\'') { j += 2; continue; }
                        break;
                    }
                    j++;
                }
                lits.Add(s.Substring(i, System.Math.Min(j + 1, s.Length) - i));
                sb.Append('\u0001').Append(lits.Count - 1).Append('\u0001');
                i = j + 1;
            }
            return sb.ToString();
        }

        private static string _UnmaskLiterals(string s, List<string> lits)
        {
            return Regex.Replace(s, @"\u0001(\d+)\u0001", m => lits[int.Parse(m.Groups[1].Value)]);
        }
    }
}
