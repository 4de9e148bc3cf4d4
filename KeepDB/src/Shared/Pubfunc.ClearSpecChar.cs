using System.Text;

/// <summary>
/// The part of Pubfunc that the client's input dialogs call on names the user typed.
/// </summary>
public static partial class Pubfunc
{
    /// <summary>
    /// The text without control characters (tab, line breaks ...) and without surrounding spaces;
    /// null for null.
    /// </summary>
    public static string ClearSpecChar(string s)
    {
        if (s == null) return null;
        StringBuilder sb = new StringBuilder(s.Length);
        foreach (char c in s)
            if (!char.IsControl(c)) sb.Append(c);
        return sb.ToString().Trim();
    }

    /// <summary>Whether a name holds a character the lists of names are joined with (, | : ' ").</summary>
    public static bool HasSpecialChar(string s)
    {
        return s != null && s.IndexOfAny(new[] { ',', '|', ':', '\'', '"' }) >= 0;
    }

    /// <summary>Trims s in place.</summary>
    public static void TTrim(ref string s) { s = (s ?? "").Trim(); }
}
