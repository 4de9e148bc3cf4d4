using System;
using System.Collections.Generic;

namespace CLDBCommon
{
    /// <summary>
    /// A field filter: operator, first and second value (between) and further values (in, or).
    /// </summary>
    public class BOFldFilter
    {
        public string op = "";
        public object val1;
        public object val2;
        public List<object> vals = new List<object>();
    }

    /// <summary>
    /// A self-relation of a table: Fk of a row points at Pk of another; Prompt is the error id.
    /// </summary>
    public class _BORela
    {
        public string Pk = "";
        public string Fk = "";
        public int Prompt;
    }

    /// <summary>
    /// One field of a BOTable: its definition, its filter and its values, one per record, each
    /// with the old (saved) value, a source (a blob's file or text) and a state (normal, null,
    /// plain text).
    /// </summary>
    public class BOFld
    {
        public string FldName = "";
        public string FldNameDisp = "";
        public string FldAlias = "";
        public string FldExpr = "";
        public string DftBlobFileName = "";
        public string InnerType = "";
        public string Collate = "";
        public string BlobFileExt = "";
        public string TableName = "";
        public ESDataTypes DataType = ESDataTypes.DB_STRING;
        public bool ReadOnly;
        public bool IsPk;
        public bool IsAbstractFld;
        public bool BlobIsFile = true;
        public bool NoRead;
        public bool IsIdentity;
        public bool UseDefaultWhenNull;
        public bool Asterisk;
        public bool Encrypted;
        public CESEnum_SysId SysIdName = CESEnum_SysId.none;
        public int Len;
        public int Dec;
        public int AkId;
        public int ColIndexInRs = -1;
        public BOFldFilter Filter = new BOFldFilter();

        private readonly List<object> m_lValues = new List<object>();
        private readonly List<object> m_lOldValues = new List<object>();
        private readonly List<object> m_lSources = new List<object>();
        private readonly List<Enum_FldValueState> m_lStates = new List<Enum_FldValueState>();

        public object Value(int i, bool oldValue = false)
        {
            List<object> l = oldValue ? m_lOldValues : m_lValues;
            return i >= 0 && i < l.Count ? l[i] : null;
        }

        public string Text(int i)
        {
            object v = Value(i);
            return v == null ? "" : v.ToString();
        }

        public object Source(int i)
        {
            return i >= 0 && i < m_lSources.Count ? m_lSources[i] : null;
        }

        public bool IsNull(int i)
        {
            return i >= 0 && i < m_lStates.Count && m_lStates[i] == Enum_FldValueState.isNull;
        }

        public bool IsPlainText(int i)
        {
            return i >= 0 && i < m_lStates.Count && m_lStates[i] == Enum_FldValueState.plainText;
        }

        /// <summary>Appends n records holding v; a value read from the database is also its old value.</summary>
        public void AddValues(object v, bool fromDb, int n = 1)
        {
            for (int k = 0; k < n; k++)
            {
                m_lValues.Add(v);
                m_lOldValues.Add(fromDb ? v : null);
                m_lSources.Add(DataType == ESDataTypes.DB_BLOB ? v : null);
                m_lStates.Add(Enum_FldValueState.normal);
            }
        }

        /// <summary>Inserts n records holding v before (or after) record at.</summary>
        public void InsertValues(int at, object v, bool before = true, int n = 1)
        {
            int p = before ? at : at + 1;
            if (p > m_lValues.Count) p = m_lValues.Count;
            for (int k = 0; k < n; k++)
            {
                m_lValues.Insert(p, v);
                m_lOldValues.Insert(p, null);
                m_lSources.Insert(p, null);
                m_lStates.Insert(p, Enum_FldValueState.normal);
            }
        }

        public void RemoveValues(int at, int n = 1)
        {
            if (at < 0 || at >= m_lValues.Count) return;
            n = Math.Min(n, m_lValues.Count - at);
            m_lValues.RemoveRange(at, n);
            m_lOldValues.RemoveRange(at, n);
            m_lSources.RemoveRange(at, n);
            m_lStates.RemoveRange(at, n);
        }

        /// <summary>
        /// Sets record i to v (old value oldV). With checkValueType a normal value is converted to
        /// the field's type; a value that does not convert throws ESUserInputException.
        /// </summary>
        public void SetValue(object v, object oldV, int i, object source = null, Enum_FldValueState valueState = Enum_FldValueState.normal, bool checkValueType = true)
        {
            _Grow(i);
            if (checkValueType && valueState == Enum_FldValueState.normal && v != null)
            {
                v = _Convert(v);
            }
            m_lValues[i] = v;
            m_lOldValues[i] = oldV;
            m_lSources[i] = source;
            m_lStates[i] = valueState;
        }

        /// <summary>Sets record i to v, keeping its old value.</summary>
        public void SetValue(object v, int i, bool checkValueType = false, object source = null, Enum_FldValueState valueState = Enum_FldValueState.normal)
        {
            SetValue(v, Value(i, true), i, source, valueState, checkValueType);
        }

        private void _Grow(int i)
        {
            while (m_lValues.Count <= i) AddValues(null, false, 1);
        }

        private object _Convert(object v)
        {
            try
            {
                switch (DataType)
                {
                    case ESDataTypes.DB_STRING:
                        return v is string ? v : Convert.ToString(v);
                    case ESDataTypes.DB_INT:
                        if (v is string && (string)v == "") return null;
                        return Convert.ToInt32(v);
                    case ESDataTypes.DB_REAL:
                        if (v is string && (string)v == "") return null;
                        return Convert.ToDouble(v);
                    case ESDataTypes.DB_DATETIME:
                        if (v is string && (string)v == "") return null;
                        return Convert.ToDateTime(v);
                    default:
                        return v;
                }
            }
            catch (Exception e)
            {
                throw new ESUserInputException(string.Format("'{0}' is not a valid value of {1}: {2}", v, FldNameDisp, e.Message));
            }
        }

        public void SetFilter(object v, string op = "=", object v1 = null)
        {
            Filter = new BOFldFilter() { op = op, val1 = v, val2 = v1 };
        }

        public void AddValue2Filter(object v)
        {
            if (string.IsNullOrEmpty(Filter.op))
            {
                SetFilter(v, "=");
                return;
            }
            Filter.vals.Add(v);
        }

        public void ClearFilter()
        {
            Filter = new BOFldFilter();
        }

        public void ClearValues()
        {
            m_lValues.Clear();
            m_lOldValues.Clear();
            m_lSources.Clear();
            m_lStates.Clear();
        }

        /// <summary>Marks record i saved: its value becomes its old value.</summary>
        public void Refresh(int i)
        {
            if (i >= 0 && i < m_lValues.Count) m_lOldValues[i] = m_lValues[i];
        }

        /// <summary>Throws when a string value is longer than Len.</summary>
        public void CheckLen()
        {
            if (DataType != ESDataTypes.DB_STRING || Len <= 0) return;
            for (int i = 0; i < m_lValues.Count; i++)
            {
                object v = m_lValues[i];
                if (v != null && !IsPlainText(i) && v.ToString().Length > Len)
                    throw new ESUserInputException(string.Format("{0}.{1}: the value \"{2}\" is longer than {3}", TableName, FldNameDisp, v, Len));
            }
        }
    }
}
