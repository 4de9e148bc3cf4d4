using System;
using System.Collections.Generic;
using System.IO;
using System.Text;

namespace CLDBCommon
{
    /// <summary>
    /// A set of named statement parameters (or columns of an insert/update). Each item is one column;
    /// it holds one value per row, so an insert of several rows puts row r of column i at (r, i).
    /// An item may carry a compare operator (for where parts) and be plain text (SQL written into
    /// the statement as it is, not bound).
    /// </summary>
    public class cESParams
    {
        internal class Item
        {
            public string Name;
            public ESDataTypes DataType;
            public string Op;
            public List<object> Values = new List<object>();
            public List<bool> Nulls = new List<bool>();
            public List<bool> Plains = new List<bool>();
        }

        private readonly List<Item> m_lItems = new List<Item>();

        public int count { get { return m_lItems.Count; } }

        /// <summary>The number of value rows (the longest column).</summary>
        public int rowCount
        {
            get
            {
                int n = 0;
                foreach (Item it in m_lItems) n = Math.Max(n, it.Values.Count);
                return n;
            }
        }

        public void Clear()
        {
            m_lItems.Clear();
        }

        /// <summary>
        /// Sets a value: a new item at the end when cIndex is -1 or past the end, else one more row
        /// of item cIndex.
        /// </summary>
        public void SetValue(int cIndex, string name, object v, ESDataTypes dataType, bool isNull = false, string op = null, bool plainText = false)
        {
            Item it;
            if (cIndex < 0 || cIndex >= m_lItems.Count)
            {
                it = new Item() { Name = name, DataType = dataType, Op = string.IsNullOrEmpty(op) ? "=" : op };
                m_lItems.Add(it);
            }
            else
            {
                it = m_lItems[cIndex];
            }
            it.Values.Add(isNull ? null : v);
            it.Nulls.Add(isNull || v == null);
            it.Plains.Add(plainText);
        }

        public void SetBlob(int i, string name, string file, bool isNull)
        {
            SetValue(i, name, isNull ? null : File.ReadAllBytes(file), ESDataTypes.DB_BLOB, isNull);
        }

        public void SetBlobStr(int i, string name, string value, bool isNull)
        {
            SetValue(i, name, isNull ? null : Encoding.UTF8.GetBytes(value ?? ""), ESDataTypes.DB_BLOB, isNull);
        }

        public string get_name(int i) { return m_lItems[i].Name; }
        public string get_op(int i) { return m_lItems[i].Op; }
        public int itemDataType(int i) { return (int)m_lItems[i].DataType; }
        public bool itemPlainText(int i) { return _Flag(m_lItems[i].Plains, 0); }

        public bool get_IsNull(int row, int i) { return _Flag(m_lItems[i].Nulls, row); }
        public bool get_IsPlainText(int row, int i) { return _Flag(m_lItems[i].Plains, row); }

        public object get_Value(int row, int i)
        {
            Item it = m_lItems[i];
            return row < it.Values.Count ? it.Values[row] : null;
        }

        /// <summary>Sets the value of item i at row (an output parameter's value given back).</summary>
        public void set_Value(int row, int i, object v)
        {
            Item it = m_lItems[i];
            it.Values[row] = v;
            it.Nulls[row] = v == null;
        }

        public string get_ValText(int row, int i)
        {
            object v = get_Value(row, i);
            if (v == null) return "";
            if (v is DateTime) return ((DateTime)v).ToString("yyyy-MM-dd HH:mm:ss");
            return Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture);
        }

        public int get_ValInt(int row, int i)
        {
            object v = get_Value(row, i);
            return v == null || v.ToString() == "" ? 0 : Convert.ToInt32(v);
        }

        public double get_ValDouble(int row, int i)
        {
            object v = get_Value(row, i);
            return v == null || v.ToString() == "" ? 0 : Convert.ToDouble(v);
        }

        public DateTime get_ValDate(int row, int i)
        {
            object v = get_Value(row, i);
            DateTime d;
            if (v is DateTime) return (DateTime)v;
            if (v != null && DateTime.TryParse(v.ToString(), out d)) return d;
            return new DateTime(1899, 12, 30);
        }

        private static bool _Flag(List<bool> l, int row)
        {
            return row < l.Count && l[row];
        }
    }
}
