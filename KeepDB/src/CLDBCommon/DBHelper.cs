using System;
using System.Collections.Generic;
using System.Text;
using System.Text.RegularExpressions;

namespace CLDBCommon
{
    /// <summary>
    /// Helpers of the data layer: parameters, system ids, type mapping, the delete journal, accessors.
    /// </summary>
    public static partial class DBHelper
    {
        /// <summary>The database of the system tables (system log, task schedule, id sequences).</summary>
        public const string SystemDb = "ESSystem";

        public static bool IsOracle(DBMSTypes dbms)
        {
            return dbms == DBMSTypes.OracleSql;
        }

        public static bool IsACCESS(DBMSTypes dbms)
        {
            return dbms == DBMSTypes.Access;
        }

        public static void SetCol(ref cESParams pars, string name, object v, ESDataTypes dataType = ESDataTypes.DB_STRING, bool isNull = false, string opString = null, bool plainText = false, int cIndex = -1)
        {
            if (pars == null) pars = new cESParams();
            pars.SetValue(cIndex, name, v, dataType, isNull, opString, plainText);
        }

        public static void SetColObject(ref cESParams pars, string name, object v, ESDataTypes dataType = ESDataTypes.DB_STRING, bool isNull = false, string opString = null, bool plainText = false, int cIndex = -1)
        {
            SetCol(ref pars, name, v, dataType, isNull, opString, plainText, cIndex);
        }

        public static ESDataTypes BaseType2DataType(CESEnum_BaseType baseType)
        {
            switch (baseType)
            {
                case CESEnum_BaseType.esBaseTypeNum:
                    return ESDataTypes.DB_REAL;
                case CESEnum_BaseType.esBaseTypeDate:
                    return ESDataTypes.DB_DATETIME;
                case CESEnum_BaseType.esBaseTypeFpTmp:
                    return ESDataTypes.DB_BLOB;
                default:
                    return ESDataTypes.DB_STRING;
            }
        }

        public static ESDataTypes ConvertExpType2DataType(CESEnum_BaseType baseType)
        {
            return BaseType2DataType(baseType);
        }

        public static CESEnum_BaseType DataType2BaseType(ESDataTypes dataType)
        {
            switch (dataType)
            {
                case ESDataTypes.DB_INT:
                case ESDataTypes.DB_REAL:
                    return CESEnum_BaseType.esBaseTypeNum;
                case ESDataTypes.DB_DATETIME:
                    return CESEnum_BaseType.esBaseTypeDate;
                case ESDataTypes.DB_BLOB:
                    return CESEnum_BaseType.esBaseTypeFpTmp;
                default:
                    return CESEnum_BaseType.esBaseTypeString;
            }
        }

        /// <summary>The data type a type name names (DB_INT, esInteger, int ...); DB_STRING when none.</summary>
        public static ESDataTypes DataTypeString2Enum(string name)
        {
            ESDataTypes t;
            if (!string.IsNullOrEmpty(name) && Enum.TryParse(name.Trim(), true, out t)) return t;
            switch ((name ?? "").Trim().ToLower())
            {
                case "int": case "integer": case "bigint": case "smallint": return ESDataTypes.DB_INT;
                case "float": case "real": case "decimal": case "numeric": case "double": return ESDataTypes.DB_REAL;
                case "datetime": case "date": return ESDataTypes.DB_DATETIME;
                case "image": case "blob": case "varbinary": return ESDataTypes.DB_BLOB;
                default: return ESDataTypes.DB_STRING;
            }
        }

        /// <summary>The column type (DDL) of a data type on a DBMS.</summary>
        public static string InnerType(DBMSTypes dbms, ESDataTypes dataType, int len = 0, int dec = 0, bool isIdentity = false)
        {
            bool lite = dbms == DBMSTypes.OTHER_OLEDB;
            switch (dataType)
            {
                case ESDataTypes.DB_INT:
                    return lite ? "integer" : (isIdentity ? "int identity(1,1)" : "int");
                case ESDataTypes.DB_REAL:
                    return lite ? "real" : (dec > 0 ? string.Format("decimal({0},{1})", Math.Max(len, 18), dec) : "float");
                case ESDataTypes.DB_DATETIME:
                    return "datetime";
                case ESDataTypes.DB_BLOB:
                    return lite ? "blob" : "varbinary(max)";
                default:
                    return lite ? "text" : (len > 0 ? string.Format("nvarchar({0})", len) : "nvarchar(max)");
            }
        }

        public static IDBAccessor CreateDba(CESTypeConnState st, string otherDb = "")
        {
            try
            {
                cDBAccessor a = new cDBAccessor(st, string.IsNullOrEmpty(otherDb) ? st.db : otherDb);
                a.Open();
                return a;
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>An accessor on the local database db, on this machine's server.</summary>
        public static IDBAccessor CreateDba2Local(string db, string key = "")
        {
            return CreateDba(new CESTypeConnState() { db = db }, "");
        }

        /// <summary>text enciphered with SM4 (ECB, PKCS7) under key (its UTF-8 bytes, cut or padded with zeros to 16), as Base64.</summary>
        public static string EncryptSM4(string text, string key)
        {
            return Convert.ToBase64String(Sm4(true, key, Encoding.UTF8.GetBytes(text)));
        }

        /// <summary>The text EncryptSM4 gave cipher; "" when cipher is not such a text.</summary>
        public static string DecryptSM4(string cipher, string key)
        {
            try { return Encoding.UTF8.GetString(Sm4(false, key, Convert.FromBase64String(cipher))); }
            catch (Exception) { return ""; }
        }

        private static byte[] Sm4(bool encrypt, string key, byte[] data)
        {
            byte[] k = new byte[16];
            byte[] kb = Encoding.UTF8.GetBytes(key);
            Array.Copy(kb, k, Math.Min(16, kb.Length));
            var c = new Org.BouncyCastle.Crypto.Paddings.PaddedBufferedBlockCipher(new Org.BouncyCastle.Crypto.Engines.SM4Engine(), new Org.BouncyCastle.Crypto.Paddings.Pkcs7Padding());
            c.Init(encrypt, new Org.BouncyCastle.Crypto.Parameters.KeyParameter(k));
            return c.DoFinal(data);
        }

        /// <summary>The session's working folder (workDir\sesId), or its sub-folder of workbook key kk; created when missing.</summary>
        public static string GetKKWkDir(CESTypeConnState st, string kk = "")
        {
            string dir = System.IO.Path.Combine(st.loginInfo.workDir ?? "", st.loginInfo.sesId ?? "");
            if (!string.IsNullOrEmpty(kk)) dir = System.IO.Path.Combine(dir, kk);
            System.IO.Directory.CreateDirectory(dir);
            return dir;
        }

        /// <summary>Writes an operation log entry (ESLogRepo) for the session of st.</summary>
        public static bool LogAction(CESTypeConnState st, string funcName, string opDesc, string rtId = "", string rcId = "", string wiId = "", CESEnum_LogType logType = CESEnum_LogType.UserOperation)
        {
            ESLogRepo repo = new ESLogRepo();
            repo.Connect(st);
            ESLogItem log = new ESLogItem(funcName, opDesc, (CESEnum_AppNo)st.loginInfo.appNo, logType);
            log.RtId = rtId;
            log.RcId = rcId;
            log.WiId = wiId;
            try { return repo.Add(log); }
            finally { repo.dba.Close(); }
        }

        /// <summary>The server version as major*100+minor (10.11 gives 1011).</summary>
        public static int GetSqlServerVer(CESTypeConnState st)
        {
            IDBAccessor a = CreateDba(st);
            if (a == null) return 0;
            try
            {
                using (IESRecordset rs = a.ExecQuery("select version()"))
                {
                    Match m = Regex.Match(rs.get_fieldsText(0), @"^(\d+)\.(\d+)");
                    return m.Success ? int.Parse(m.Groups[1].Value) * 100 + int.Parse(m.Groups[2].Value) : 0;
                }
            }
            finally
            {
                a.Close();
            }
        }

        /// <summary>Character system ids: n ids of the sequence, comma-separated.</summary>
        public static string GetSysId_s(IDBAccessor dba, CESEnum_SysId idName, int n = 1)
        {
            long last = _NextIds(dba, idName, n);
            StringBuilder sb = new StringBuilder();
            for (long i = last - n + 1; i <= last; i++)
            {
                if (sb.Length > 0) sb.Append(',');
                sb.Append(i.ToString("D12"));
            }
            return sb.ToString();
        }

        public static string GetSysId_s(CESTypeConnState st, CESEnum_SysId idName, int n = 1)
        {
            IDBAccessor a = _Dba(st);
            try { return GetSysId_s(a, idName, n); }
            finally { a.Close(); }
        }

        /// <summary>n numbers of the sequence; the first comes back, with the prefix and the digit width the callers format them with.</summary>
        public static long GetSysId_ns(IDBAccessor dba, CESEnum_SysId idName, int n, ref string prefix, ref int size)
        {
            long last = _NextIds(dba, idName, n);
            prefix = idName == CESEnum_SysId.SysIdPicNo ? "P" : "";
            size = 12;
            return last - n + 1;
        }

        /// <summary>A numeric system id.</summary>
        public static int GetSysId(IDBAccessor dba, CESEnum_SysId idName, int n = 1)
        {
            return (int)_NextIds(dba, idName, n);
        }

        public static int GetSysId(CESTypeConnState st, CESEnum_SysId idName, int n = 1, string otherDb = "")
        {
            IDBAccessor a = _Dba(st);
            try { return GetSysId(a, idName, n); }
            finally { a.Close(); }
        }

        private static IDBAccessor _Dba(CESTypeConnState st)
        {
            IDBAccessor a = CreateDba(st);
            if (a == null) throw new ESDBException("Cannot connect to the database " + st.db);
            return a;
        }

        /// <summary>Takes n ids of a sequence (table ES_SysId of the system database); returns the last.</summary>
        private static long _NextIds(IDBAccessor dba, CESEnum_SysId idName, int n)
        {
            if (n < 1) n = 1;
            cESParams ps = new cESParams();
            SetCol(ref ps, "IdName", idName.ToString());
            SetCol(ref ps, "n", n, ESDataTypes.DB_INT);
            SetCol(ref ps, "n2", n, ESDataTypes.DB_INT);
            string sql = "insert into " + SystemDb + ".ES_SysId (IdName, CurVal) values (?, last_insert_id(?)) "
                + "on duplicate key update CurVal = last_insert_id(CurVal + ?)";
            dba.ExecSql(ref sql, ps);
            using (IESRecordset rs = dba.ExecQuery("select last_insert_id()"))
            {
                return Convert.ToInt64(rs.get_fields(0));
            }
        }

        /// <summary>One line of a record: "name=value" of columns first..last (last 0: to the end), comma-separated.</summary>
        public static string RecAbstract(IESRecordset rs, int first, int last)
        {
            if (last <= 0 || last >= rs.fieldCount) last = rs.fieldCount - 1;
            StringBuilder sb = new StringBuilder();
            for (int i = Math.Max(first, 0); i <= last; i++)
            {
                if (sb.Length > 0) sb.Append(", ");
                sb.Append(rs.get_fieldName(i) + "=" + rs.get_fieldsText(i));
            }
            return sb.ToString();
        }

        /// <summary>The values of the named columns of the current record, comma-separated.</summary>
        public static string RecAbstract(IESRecordset rs, string flds)
        {
            StringBuilder sb = new StringBuilder();
            foreach (string f in flds.Split(','))
            {
                if (sb.Length > 0) sb.Append(',');
                sb.Append(rs.get_fieldsText(_pureFldName(f)));
            }
            return sb.ToString();
        }

        /// <summary>Whether every named field is a column of the record set.</summary>
        public static bool _FldsInRs(IESRecordset rs, string flds)
        {
            foreach (string f in flds.Split(','))
                if (rs.FieldIndex(_pureFldName(f)) < 0) return false;
            return true;
        }

        /// <summary>A field name without table prefix and brackets: "[T].[f]" gives "f".</summary>
        public static string _pureFldName(string fld)
        {
            if (string.IsNullOrEmpty(fld)) return "";
            string s = fld.Trim();
            int p = s.LastIndexOf("].[", StringComparison.Ordinal);
            if (p >= 0) s = s.Substring(p + 2);
            else if (!s.StartsWith("[") && s.IndexOf('.') >= 0) s = s.Substring(s.LastIndexOf('.') + 1);
            return s.Trim('[', ']');
        }

        /// <summary>Sets each field's column position in the record set (by name, then by alias); -1 when absent.</summary>
        public static void GetFldColIndexInRs(IESRecordset rs, Dictionary<string, BOFld> flds)
        {
            foreach (BOFld f in flds.Values)
            {
                int i = rs.FieldIndex(f.FldName);
                if (i < 0 && !string.IsNullOrEmpty(f.FldAlias)) i = rs.FieldIndex(f.FldAlias);
                f.ColIndexInRs = i;
            }
        }

        /// <summary>
        /// The delete journal: writes each row about to be deleted (select [table].* from fromPart
        /// where wherePart) to the table _d_ of the system database, with the time and the user.
        /// </summary>
        public static void InsertData2_d_(IDBAccessor dba, CESTypeConnState st, string db, string table, string fromPart, string wherePart, cESParams pars)
        {
            string t = table.StartsWith("[") ? table : "[" + table + "]";
            string sql = "select " + t + ".* from " + fromPart + (string.IsNullOrEmpty(wherePart) ? "" : " where " + wherePart);
            List<string> rows = new List<string>();
            using (IESRecordset rs = dba.ExecQuery(sql, pars))
            {
                while (!rs.eof)
                {
                    Dictionary<string, object> row = new Dictionary<string, object>();
                    for (int i = 0; i < rs.fieldCount; i++)
                        row[rs.get_fieldName(i)] = rs.get_fieldType(i) == ESDataTypes.DB_BLOB ? null : rs.get_fields(i);
                    rows.Add(Newtonsoft.Json.JsonConvert.SerializeObject(row));
                    rs.MoveNext();
                }
            }
            foreach (string r in rows)
            {
                cESParams cols = new cESParams();
                SetCol(ref cols, "[Db]", string.IsNullOrEmpty(db) ? dba.db : db);
                SetCol(ref cols, "[TableName]", table.Trim('[', ']'));
                SetCol(ref cols, "[DelTime]", "getdate()", ESDataTypes.DB_DATETIME, false, null, true);
                SetCol(ref cols, "[UserId]", st.loginInfo.userId, ESDataTypes.DB_INT);
                SetCol(ref cols, "[UserName]", st.loginInfo.userName ?? "");
                SetCol(ref cols, "[RowData]", r);
                dba.InsertTable("_d_", cols, SystemDb);
            }
        }

        /// <summary>The declared length of each character column of table ("max" columns: 0).</summary>
        public static Dictionary<string, int> GetColumnLen(IDBAccessor dba, string table)
        {
            Dictionary<string, int> res = new Dictionary<string, int>(StringComparer.OrdinalIgnoreCase);
            cESParams ps = new cESParams();
            SetCol(ref ps, "db", dba.db);
            SetCol(ref ps, "t", table.Trim('[', ']'));
            string sql = "select column_name, character_maximum_length from information_schema.columns "
                + "where table_schema=? and table_name=? and character_maximum_length is not null";
            using (IESRecordset rs = dba.ExecQuery(sql, ps))
            {
                while (!rs.eof)
                {
                    double len = rs.get_fieldsDouble(1);
                    res[rs.get_fieldsText(0).ToLower()] = len > 4000 ? 0 : (int)len;
                    rs.MoveNext();
                }
            }
            return res;
        }
    }
}
