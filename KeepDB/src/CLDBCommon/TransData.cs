using System;
using System.Data;

namespace CLDBCommon
{
    /// <summary>
    /// Turns a recordset into a DataTable for the grids: one column per field, named and typed after
    /// it, one row per record from the current position on; a database null becomes DBNull.
    /// </summary>
    public static class TransData
    {
        public static DataTable TransRs(IESRecordset rs, string linkCols = "")
        {
            int start = 0, end = 0;
            return TransRs(rs, linkCols, null, ref start, ref end);
        }

        public static DataTable TransRs(IESRecordset rs, string linkCols, string[,] linkNos, ref int start, ref int end)
        {
            DataTable dt = new DataTable();
            if (rs == null)
                return dt;
            for (int i = 0; i < rs.fieldCount; i++)
                dt.Columns.Add(rs.get_fieldName(i), _ColType(rs.get_fieldType(i)));
            while (!rs.eof)
            {
                object[] values = new object[rs.fieldCount];
                for (int i = 0; i < values.Length; i++)
                    values[i] = rs.get_fields(i) ?? DBNull.Value;
                dt.Rows.Add(values);
                rs.MoveNext();
            }
            return dt;
        }

        private static Type _ColType(ESDataTypes t)
        {
            switch (t)
            {
                case ESDataTypes.DB_INT: return typeof(int);
                case ESDataTypes.DB_REAL: return typeof(double);
                case ESDataTypes.DB_DATETIME: return typeof(DateTime);
                case ESDataTypes.DB_BLOB: return typeof(byte[]);
                default: return typeof(string);
            }
        }
    }
}
