using System;
using System.Collections.Generic;
using System.Text;
using System.Text.RegularExpressions;
using MySqlConnector;

namespace CLDBCommon
{
    /// <summary>
    /// IDBAccessor over the database server (here the SQL Server stand-in: MariaDB, with the T-SQL
    /// the callers write translated by SqlServerStandIn.TSql). Values are bound as parameters;
    /// plain-text parameters are written into the statement.
    /// </summary>
    public class cDBAccessor : IDBAccessor
    {
        private readonly CESTypeConnState m_oSt;
        private readonly string m_sDb;
        private _Session m_oSes;
        private string m_sErrDescription = "";
        private int m_iErrNumber;
        private List<IESRecordset> m_lLastResults = new List<IESRecordset>();

        /// <summary>
        /// A connection with its open transaction. The accessors of one thread on one database share
        /// it, so the connections stay few however many accessors the callers create and drop, and a
        /// transaction open on the database takes in the statements of every accessor of the thread.
        /// </summary>
        private class _Session
        {
            public MySqlConnection Conn;
            public MySqlTransaction Trans;
        }

        [ThreadStatic]
        private static Dictionary<string, _Session> s_hSessions;

        public cDBAccessor(CESTypeConnState st, string db)
        {
            m_oSt = st;
            m_sDb = db ?? "";
        }

        public DBMSTypes DBMSType { get { return m_oSt.dbmsType; } }
        public string db { get { return m_sDb; } }
        public string errDescription { get { return m_sErrDescription; } }
        public int errNumber { get { return m_iErrNumber; } }
        public bool inQryBatch { get { return false; } }
        public bool inTrans { get { return m_oSes != null && m_oSes.Trans != null; } }

        public void Open()
        {
            if (m_oSes != null && m_oSes.Conn.State == System.Data.ConnectionState.Open) return;
            if (s_hSessions == null) s_hSessions = new Dictionary<string, _Session>(StringComparer.OrdinalIgnoreCase);
            // A setting the state leaves empty is the configured one (DBSettings).
            string server = string.IsNullOrEmpty(m_oSt.dbServer) ? DBSettings.Server : m_oSt.dbServer;
            int port = m_oSt.dbPort > 0 ? m_oSt.dbPort : DBSettings.Port;
            string user = string.IsNullOrEmpty(m_oSt.dbUser) ? DBSettings.User : m_oSt.dbUser;
            string pwd = string.IsNullOrEmpty(m_oSt.dbPwd) ? DBSettings.Password : m_oSt.dbPwd;
            string key = string.Join("|", server, port, user, pwd, m_sDb);
            _Session ses;
            if (!s_hSessions.TryGetValue(key, out ses) || ses.Conn.State != System.Data.ConnectionState.Open)
            {
                ses = new _Session() { Conn = SqlServerStandIn.Server.Open(server, port, user, pwd, m_sDb) };
                s_hSessions[key] = ses;
            }
            m_oSes = ses;
        }

        /// <summary>Lets go of the connection (it stays open for the thread's other accessors).</summary>
        public void Close()
        {
            m_oSes = null;
        }

        public void BeginTrans()
        {
            Open();
            if (m_oSes.Trans == null) m_oSes.Trans = m_oSes.Conn.BeginTransaction();
        }

        public void CommitTrans()
        {
            if (!inTrans) return;
            try { m_oSes.Trans.Commit(); }
            finally { m_oSes.Trans.Dispose(); m_oSes.Trans = null; }
        }

        public void RollbackTrans()
        {
            if (!inTrans) return;
            try { m_oSes.Trans.Rollback(); }
            finally { m_oSes.Trans.Dispose(); m_oSes.Trans = null; }
        }

        public IESRecordset ExecQuery(string sql, cESParams pars = null, object option = null)
        {
            List<KeyValuePair<string, string>> outs;
            MySqlCommand cmd = _Command(sql, pars, out outs);
            List<IESRecordset> results = new List<IESRecordset>();
            try
            {
                using (MySqlDataReader r = cmd.ExecuteReader())
                {
                    do
                    {
                        if (r.FieldCount == 0) continue;
                        IESRecordset rs = new IESRecordset();
                        for (int i = 0; i < r.FieldCount; i++)
                            rs.AddField(r.GetName(i), _DataType(r.GetFieldType(i)));
                        while (r.Read())
                        {
                            object[] row = new object[r.FieldCount];
                            r.GetValues(row);
                            rs.AddRow(row);
                        }
                        results.Add(rs);
                    } while (r.NextResult());
                }
                _OutValues(cmd, outs, pars);
            }
            catch (MySqlException e)
            {
                throw _Fail(e, cmd.CommandText);
            }
            finally
            {
                cmd.Dispose();
            }
            m_lLastResults = results;
            return results.Count == 0 ? new IESRecordset() : results[results.Count - 1];
        }

        public IESRecordset CommitQuery(string sql, cESParams pars, object option = null, bool noLock = false, bool noCache = false, bool isCount = false, bool doScriptLog = false)
        {
            return ExecQuery(sql, pars, option);
        }

        public IESRecordset rsListItem(int index)
        {
            return m_lLastResults[index];
        }

        public void ExecSql(ref string sql, cESParams pars = null, object option = null, bool parsed = true, int useTrans = -1)
        {
            List<KeyValuePair<string, string>> outs;
            using (MySqlCommand cmd = _Command(sql, pars, out outs))
            {
                try
                {
                    cmd.ExecuteNonQuery();
                    _OutValues(cmd, outs, pars);
                }
                catch (MySqlException e)
                {
                    throw _Fail(e, cmd.CommandText);
                }
            }
        }

        public void MakeSql(ref string sql, cESParams pars)
        {
            sql = _Bind(sql, pars, null, true);
        }

        public void InsertTable(string table, cESParams cols, string db = null, object option = null, int useTrans = -1)
        {
            if (cols == null || cols.count == 0) return;
            StringBuilder names = new StringBuilder();
            for (int i = 0; i < cols.count; i++)
            {
                if (i > 0) names.Append(",");
                names.Append(_Bracket(cols.get_name(i)));
            }
            for (int row = 0; row < Math.Max(cols.rowCount, 1); row++)
            {
                cESParams vals = new cESParams();
                StringBuilder marks = new StringBuilder();
                for (int i = 0; i < cols.count; i++)
                {
                    if (i > 0) marks.Append(",");
                    marks.Append("?");
                    _CopyValue(cols, row, i, ref vals);
                }
                string sql = "insert into " + _TableSpec(table, db) + " (" + names + ") values (" + marks + ")";
                ExecSql(ref sql, vals);
            }
        }

        public void UpdateTable(string table, cESParams cols, cESParams wheres, string db = null, object option = null, int useTrans = -1)
        {
            if (cols == null || cols.count == 0) return;
            cESParams vals = new cESParams();
            StringBuilder set = new StringBuilder();
            for (int i = 0; i < cols.count; i++)
            {
                if (i > 0) set.Append(",");
                set.Append(_Bracket(cols.get_name(i)) + "=?");
                _CopyValue(cols, 0, i, ref vals);
            }
            string sql = "update " + _TableSpec(table, db) + " set " + set + _WherePart(wheres, ref vals);
            ExecSql(ref sql, vals);
        }

        public bool SetBlob(string table, cESParams blobCols, cESParams wheres, string db = null)
        {
            try
            {
                UpdateTable(table, blobCols, wheres, db);
                return true;
            }
            catch (Exception e)
            {
                m_sErrDescription = e.Message;
                return false;
            }
        }

        /// <summary>" where a=? and b in (...)" of the where items; "" when none.</summary>
        private static string _WherePart(cESParams wheres, ref cESParams vals)
        {
            if (wheres == null || wheres.count == 0) return "";
            StringBuilder sb = new StringBuilder();
            for (int i = 0; i < wheres.count; i++)
            {
                if (i > 0) sb.Append(" and ");
                string n = _Bracket(wheres.get_name(i));
                string op = wheres.get_op(i);
                if (wheres.get_IsPlainText(0, i))
                    sb.Append("(" + n + " " + op + " " + wheres.get_ValText(0, i) + ")");
                else if (wheres.get_IsNull(0, i) && op == "=")
                    sb.Append(n + " is null");
                else
                {
                    sb.Append(n + " " + op + " ?");
                    _CopyValue(wheres, 0, i, ref vals);
                }
            }
            return " where " + sb;
        }

        private static void _CopyValue(cESParams from, int row, int i, ref cESParams to)
        {
            DBHelper.SetCol(ref to, from.get_name(i), from.get_Value(row, i), (ESDataTypes)from.itemDataType(i),
                from.get_IsNull(row, i), null, from.get_IsPlainText(row, i));
        }

        private static string _Bracket(string name)
        {
            return name.StartsWith("[") && name.EndsWith("]") ? name : "[" + name + "]";
        }

        private static string _TableSpec(string table, string db)
        {
            return (string.IsNullOrEmpty(db) ? "" : _Bracket(db) + "..") + _Bracket(table);
        }

        private MySqlCommand _Command(string sql, cESParams pars, out List<KeyValuePair<string, string>> outs)
        {
            Open();
            MySqlCommand cmd = m_oSes.Conn.CreateCommand();
            cmd.Transaction = m_oSes.Trans;
            cmd.CommandText = SqlServerStandIn.TSql.ToMariaDb(_Bind(sql, pars, cmd, false));
            outs = SqlServerStandIn.TSql.OutArgs(cmd);
            return cmd;
        }

        /// <summary>A procedure's output parameter gives its value back into its item of pars, as SQL Server does.</summary>
        private static void _OutValues(MySqlCommand cmd, List<KeyValuePair<string, string>> outs, cESParams pars)
        {
            SqlServerStandIn.TSql.OutValues(cmd, outs);
            foreach (MySqlParameter p in cmd.Parameters)
                if (p.Direction == System.Data.ParameterDirection.InputOutput)
                    pars.set_Value(0, int.Parse(p.SourceColumn), p.Value is DBNull ? null : p.Value);
        }

        private Exception _Fail(MySqlException e, string sql)
        {
            m_iErrNumber = e.Number;
            m_sErrDescription = e.Message;
            return new ESDBException(e.Message + " [" + sql + "]");
        }

        /// <summary>
        /// Puts the values of pars into sql: each ? takes the next parameter, each &lt;name&gt; the
        /// next parameter of that name. A plain-text value goes in as it is; the others become
        /// @pN parameters of cmd, or literals when asLiterals.
        /// </summary>
        private string _Bind(string sql, cESParams pars, MySqlCommand cmd, bool asLiterals)
        {
            if (pars == null || pars.count == 0 || string.IsNullOrEmpty(sql)) return sql;
            StringBuilder sb = new StringBuilder();
            bool[] used = new bool[pars.count];
            int next = 0;
            int i = 0;
            while (i < sql.Length)
            {
                char c = sql[i];
                if (c == '\'' || c == '[' || c == '"' || c == '`')
                {
                    char close = c == '[' ? ']' : c;
                    int j = sql.IndexOf(close, i + 1);
                    while (j > 0 && j + 1 < sql.Length && sql[j + 1] == close && c != '[') j = sql.IndexOf(close, j + 2);
                    if (j < 0) j = sql.Length - 1;
                    sb.Append(sql, i, j - i + 1);
                    i = j + 1;
                    continue;
                }
                if (c == '?' && next < pars.count)
                {
                    used[next] = true;
                    sb.Append(_Value(pars, next++, cmd, asLiterals));
                    i++;
                    continue;
                }
                if (c == '<')
                {
                    Match m = Regex.Match(sql.Substring(i), @"^<(@?[\w\.\[\]#]+)>");
                    if (m.Success)
                    {
                        int k = _Named(pars, m.Groups[1].Value, used);
                        if (k >= 0)
                        {
                            used[k] = true;
                            sb.Append(_Value(pars, k, cmd, asLiterals));
                            i += m.Length;
                            continue;
                        }
                    }
                }
                sb.Append(c);
                i++;
            }
            return sb.ToString();
        }

        private static int _Named(cESParams pars, string name, bool[] used)
        {
            int first = -1;
            for (int k = 0; k < pars.count; k++)
            {
                string n = pars.get_name(k).Trim();
                if (n.StartsWith("<") && n.EndsWith(">")) n = n.Substring(1, n.Length - 2);
                if (!string.Equals(n, name, StringComparison.OrdinalIgnoreCase)) continue;
                if (!used[k]) return k;
                if (first < 0) first = k;
            }
            return first;
        }

        private static string _Value(cESParams pars, int k, MySqlCommand cmd, bool asLiterals)
        {
            if (pars.get_IsPlainText(0, k)) return pars.get_ValText(0, k);
            object v = pars.get_IsNull(0, k) ? null : pars.get_Value(0, k);
            if (asLiterals)
            {
                if (v == null) return "null";
                if (v is DateTime) return "cast('" + ((DateTime)v).ToString("yyyy-MM-dd HH:mm:ss.fff") + "' as datetime)";
                if (v is int || v is long || v is short || v is double || v is decimal || v is float)
                    return Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture);
                return "N'" + pars.get_ValText(0, k).Replace("'", "''") + "'";
            }
            string name = "@p" + cmd.Parameters.Count;
            // SourceColumn: the item of pars it came from, where an output value goes back (_OutValues)
            cmd.Parameters.AddWithValue(name, v ?? DBNull.Value).SourceColumn = k.ToString();
            return name;
        }

        private static ESDataTypes _DataType(Type t)
        {
            if (t == typeof(string) || t == typeof(Guid) || t == typeof(TimeSpan) || t == typeof(char)) return ESDataTypes.DB_STRING;
            if (t == typeof(DateTime) || t == typeof(DateTimeOffset)) return ESDataTypes.DB_DATETIME;
            if (t == typeof(byte[])) return ESDataTypes.DB_BLOB;
            if (t == typeof(decimal) || t == typeof(double) || t == typeof(float)) return ESDataTypes.DB_REAL;
            if (t.IsPrimitive) return ESDataTypes.DB_INT;
            return ESDataTypes.DB_STRING;
        }
    }

    /// <summary>
    /// Creates accessors from connection settings (server, port, database, token ...).
    /// </summary>
    public class cDBAccessorCreator
    {
        public IDBAccessor CreateAccessor(string server, int port, string db, string token, bool isLocal, bool isWeb, string sesId, object option)
        {
            CESTypeConnState st = new CESTypeConnState() { server = server, port = port, db = db, token = token, isLocal = isLocal, isWeb = isWeb };
            st.loginInfo.sesId = sesId;
            return DBHelper.CreateDba(st, "");
        }
    }
}
