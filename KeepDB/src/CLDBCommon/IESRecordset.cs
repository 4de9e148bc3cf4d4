using System;
using System.Collections.Generic;
using System.IO;
using System.Text;

namespace CLDBCommon
{
    /// <summary>
    /// A query result held in memory, walked with eof/MoveNext. Columns are named by position or by
    /// name (case-insensitive). A database null reads as null (fields), "" (fieldsText) or 0.
    /// The VB callers write rs.fields(i), rs.fieldName(i) ...: those are the indexed views below.
    /// </summary>
    public class IESRecordset : IDisposable
    {
        private readonly List<string> m_lNames = new List<string>();
        private readonly List<ESDataTypes> m_lTypes = new List<ESDataTypes>();
        private readonly List<int> m_lScales = new List<int>();
        private readonly List<object[]> m_lRows = new List<object[]>();
        private int m_iPos;

        public IESRecordset() { }

        /// <summary>Adds a column (before any row).</summary>
        public void AddField(string name, ESDataTypes dataType, int scale = 0)
        {
            m_lNames.Add(name);
            m_lTypes.Add(dataType);
            m_lScales.Add(scale);
        }

        /// <summary>Adds a row; DBNull becomes null.</summary>
        public void AddRow(object[] values)
        {
            object[] r = new object[m_lNames.Count];
            for (int i = 0; i < r.Length && i < values.Length; i++)
                r[i] = values[i] is DBNull ? null : values[i];
            m_lRows.Add(r);
        }

        public bool eof { get { return m_iPos >= m_lRows.Count; } }
        public int rowCount { get { return m_lRows.Count; } }
        public int fieldCount { get { return m_lNames.Count; } }

        public void MoveNext() { if (m_iPos < m_lRows.Count) m_iPos++; }
        public void MoveFirst() { m_iPos = 0; }
        public void Close() { }
        public void Dispose() { Close(); }

        /// <summary>Column position of a position or a name; -1 when no such column.</summary>
        public int FieldIndex(object col)
        {
            if (col is string)
            {
                string n = ((string)col).Trim('[', ']');
                for (int i = 0; i < m_lNames.Count; i++)
                    if (string.Equals(m_lNames[i], n, StringComparison.OrdinalIgnoreCase)) return i;
                return -1;
            }
            int k = Convert.ToInt32(col);
            return k >= 0 && k < m_lNames.Count ? k : -1;
        }

        private int _Index(object col)
        {
            int i = FieldIndex(col);
            if (i < 0) throw new ESProgException(string.Format("Field '{0}' not in the record set", col));
            return i;
        }

        public object get_fields(object col)
        {
            int i = _Index(col);
            if (eof) throw new ESProgException("The record set is at its end");
            return m_lRows[m_iPos][i];
        }

        public bool get_fieldIsNull(object col) { return get_fields(col) == null; }

        public string get_fieldsText(object col)
        {
            object v = get_fields(col);
            if (v == null) return "";
            if (v is byte[]) return Encoding.UTF8.GetString((byte[])v);
            return Convert.ToString(v);
        }

        public int get_fieldsInt(object col)
        {
            object v = get_fields(col);
            return v == null || v.ToString() == "" ? 0 : Convert.ToInt32(v);
        }

        public double get_fieldsDouble(object col)
        {
            object v = get_fields(col);
            return v == null || v.ToString() == "" ? 0 : Convert.ToDouble(v);
        }

        public DateTime get_fieldsDate(object col)
        {
            object v = get_fields(col);
            return v == null ? new DateTime(1899, 12, 30) : Convert.ToDateTime(v);
        }

        public string get_fieldName(int i) { return m_lNames[i]; }
        public ESDataTypes get_fieldType(int i) { return m_lTypes[i]; }
        public int get_fieldScale(int i) { return m_lScales[i]; }

        public void ReadBlobToFile(object col, string file, ref bool isNull)
        {
            object v = get_fields(col);
            isNull = v == null;
            if (isNull) return;
            byte[] b = v as byte[] ?? Encoding.UTF8.GetBytes(v.ToString());
            string dir = Path.GetDirectoryName(file);
            if (!string.IsNullOrEmpty(dir)) Directory.CreateDirectory(dir);
            File.WriteAllBytes(file, b);
        }

        public void ReadBlobToStr(object col, ref string s, ref bool isNull)
        {
            object v = get_fields(col);
            isNull = v == null;
            s = isNull ? "" : get_fieldsText(col);
        }

        // The indexed views the VB callers use: rs.fields(i), rs.fieldsText("x") ...
        public Indexed<object> fields { get { return new Indexed<object>(get_fields, (c, d) => get_fields(c) ?? d); } }
        public Indexed<string> fieldsText { get { return new Indexed<string>(get_fieldsText, (c, d) => get_fields(c) == null ? Convert.ToString(d) : get_fieldsText(c)); } }
        public Indexed<int> fieldsInt { get { return new Indexed<int>(get_fieldsInt, (c, d) => get_fields(c) == null ? Convert.ToInt32(d) : get_fieldsInt(c)); } }
        public Indexed<string> fieldName { get { return new Indexed<string>(c => get_fieldName(Convert.ToInt32(c))); } }
        public Indexed<ESDataTypes> fieldType { get { return new Indexed<ESDataTypes>(c => get_fieldType(Convert.ToInt32(c))); } }
        public Indexed<int> fieldScale { get { return new Indexed<int>(c => get_fieldScale(Convert.ToInt32(c))); } }

        /// <summary>A read-only default indexer over one accessor of the record set.</summary>
        public sealed class Indexed<T>
        {
            private readonly Func<object, T> m_fGet;
            private readonly Func<object, object, T> m_fGetOr;
            internal Indexed(Func<object, T> get, Func<object, object, T> getOr = null) { m_fGet = get; m_fGetOr = getOr; }
            public T this[object col] { get { return m_fGet(col); } }
            /// <summary>The value, or nullValue where the field is null: rs.fieldsText("x", "").</summary>
            public T this[object col, object nullValue] { get { return m_fGetOr(col, nullValue); } }
        }
    }
}
