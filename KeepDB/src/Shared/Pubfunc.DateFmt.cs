using System;
using System.Collections.Generic;
using System.Data;

public static partial class Pubfunc
{
    /// <summary>The grid formats that show a table's date columns with their seconds.</summary>
    public static Dictionary<string, string> FixDateSecondFmt(DataTable table)
    {
        Dictionary<string, string> d = new Dictionary<string, string>();
        foreach (DataColumn c in table.Columns)
            if (c.DataType == typeof(DateTime)) d[c.ColumnName] = "yyyy-MM-dd HH:mm:ss";
        return d;
    }
}
