using System;
using System.Reflection;
using CLDBCommon;

/// <summary>
/// Copies the current row of a recordset into the public fields of an entity whose names match the
/// columns (case-insensitive); columns without a field and null values are skipped.
/// </summary>
internal static class ESModelRow
{
    public static T Fill<T>(T target, IESRecordset rs)
    {
        for (int i = 0; i < rs.fieldCount; i++)
        {
            FieldInfo f = target.GetType().GetField(rs.get_fieldName(i), BindingFlags.Public | BindingFlags.Instance | BindingFlags.IgnoreCase);
            object v = rs.get_fields(i);
            if (f == null || v == null || v is DBNull) continue;
            f.SetValue(target, To(v, f.FieldType));
        }
        return target;
    }

    /// <summary>Sets the field named name from its stored text (ES_UserOption rows).</summary>
    public static void SetByName(object target, string name, string text)
    {
        FieldInfo f = target.GetType().GetField(name, BindingFlags.Public | BindingFlags.Instance | BindingFlags.IgnoreCase);
        if (f != null) f.SetValue(target, To(text, f.FieldType));
    }

    private static object To(object v, Type t)
    {
        if (t == typeof(bool))
        {
            string s = Convert.ToString(v, System.Globalization.CultureInfo.InvariantCulture);
            return s == "1" || string.Equals(s, "true", StringComparison.OrdinalIgnoreCase);
        }
        if (t.IsEnum)
        {
            // an option stored by its name (as the templates' options were) reads as well as by number
            int n;
            return v is string && !int.TryParse((string)v, out n) ? Enum.Parse(t, (string)v) : Enum.ToObject(t, Convert.ToInt32(v));
        }
        return Convert.ChangeType(v, t, System.Globalization.CultureInfo.InvariantCulture);
    }
}
