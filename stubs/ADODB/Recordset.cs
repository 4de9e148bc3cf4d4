// Stand-in for ADODB's disconnected Recordset (msado15.dll): the columns are appended, the record set
// is opened, rows are added and read; the rows are held in a System.Data.DataTable.
using System;
using System.Collections;
using System.Data;

namespace ADODB
{
    public enum DataTypeEnum { adInteger = 3, adDate = 7, adBSTR = 8, adDecimal = 14 }
    public enum FieldAttributeEnum { adFldIsNullable = 0x20 }
    public enum CursorTypeEnum { adOpenForwardOnly = 0, adOpenKeyset = 1, adOpenDynamic = 2, adOpenStatic = 3 }
    public enum LockTypeEnum { adLockReadOnly = 1, adLockPessimistic = 2, adLockOptimistic = 3 }

    public class Recordset
    {
        internal readonly DataTable Table = new DataTable();
        private int m_iPos = -1;

        public Recordset() { Fields = new Fields(this); }

        public Fields Fields { get; }
        public CursorTypeEnum CursorType { get; set; }
        public LockTypeEnum LockType { get; set; }
        public object ActiveConnection { get; set; }
        public bool EOF { get { return m_iPos < 0 || m_iPos >= Table.Rows.Count; } }
        public int RecordCount { get { return Table.Rows.Count; } }
        internal DataRow Current { get { return EOF ? null : Table.Rows[m_iPos]; } }

        public void Open() { m_iPos = Table.Rows.Count > 0 ? 0 : -1; }
        public void AddNew() { Table.Rows.Add(Table.NewRow()); m_iPos = Table.Rows.Count - 1; }
        public void MoveFirst() { m_iPos = 0; }
        public void MoveNext() { m_iPos++; }
    }

    public class Fields : IEnumerable
    {
        private readonly Recordset m_rs;
        internal Fields(Recordset rs) { m_rs = rs; }

        public int Count { get { return m_rs.Table.Columns.Count; } }
        public Field this[object index]
        {
            get { return new Field(m_rs, index is string s ? m_rs.Table.Columns[s] : m_rs.Table.Columns[Convert.ToInt32(index)]); }
        }

        public void Append(string name, DataTypeEnum type, int definedSize = 0, FieldAttributeEnum attrib = 0)
        {
            Type t = type == DataTypeEnum.adInteger ? typeof(int) : type == DataTypeEnum.adDecimal ? typeof(decimal) : typeof(string);
            DataColumn c = m_rs.Table.Columns.Add(name, t);
            c.AllowDBNull = (attrib & FieldAttributeEnum.adFldIsNullable) != 0;
            c.ExtendedProperties["type"] = type;
        }

        public IEnumerator GetEnumerator() { for (int i = 0; i < Count; i++) yield return this[i]; }
    }

    public class Field
    {
        private readonly Recordset m_rs;
        private readonly DataColumn m_c;
        internal Field(Recordset rs, DataColumn c) { m_rs = rs; m_c = c; }

        public string Name { get { return m_c.ColumnName; } }
        public DataTypeEnum Type { get { return (DataTypeEnum)m_c.ExtendedProperties["type"]; } }
        public byte NumericScale { get { return (byte)(m_c.ExtendedProperties["scale"] ?? (byte)0); } set { m_c.ExtendedProperties["scale"] = value; } }
        public byte Precision { get { return (byte)(m_c.ExtendedProperties["precision"] ?? (byte)0); } set { m_c.ExtendedProperties["precision"] = value; } }
        public object Value
        {
            get { DataRow r = m_rs.Current; return r == null ? null : r[m_c]; }
            set { m_rs.Current[m_c] = value ?? DBNull.Value; }
        }
    }
}
