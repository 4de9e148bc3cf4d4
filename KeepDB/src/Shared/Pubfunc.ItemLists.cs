/// <summary>
/// The names under which the client calls the item-list helpers of Pubfunc.
/// </summary>
public static partial class Pubfunc
{
    /// <summary>Adds item to itemList; the list comes back too, as callers also take it as the result.</summary>
    public static string AppItemToList(string item, ref string itemList, string splitChar = ",", bool ignoreCheckRepeat = false)
    {
        f_appItemToList(item, ref itemList, splitChar, ignoreCheckRepeat);
        return itemList;
    }

    public static void RemoveItemFromList(string item, ref string itemList, string splitChar = ",")
    {
        f_removeItemFromList(item, ref itemList, splitChar);
    }

    /// <summary>
    /// The items of fromSet that minusSet does not hold, in their order.
    /// </summary>
    public static string SetMinus(string fromSet, string minusSet, string splitChar = ",")
    {
        string ret = fromSet;
        if (!string.IsNullOrEmpty(minusSet))
            foreach (string item in minusSet.Split(new string[] { splitChar }, System.StringSplitOptions.None))
                f_removeItemFromList(item, ref ret, splitChar);
        return ret;
    }

    /// <summary>Whether the two lists have an item in common.</summary>
    public static bool SetsHasIntersection(string set1, string set2, string splitChar = ",")
    {
        if (string.IsNullOrEmpty(set1) || string.IsNullOrEmpty(set2)) return false;
        string[] b = set2.Split(new string[] { splitChar }, System.StringSplitOptions.None);
        foreach (string item in set1.Split(new string[] { splitChar }, System.StringSplitOptions.None))
            if (System.Array.IndexOf(b, item) >= 0) return true;
        return false;
    }
}

public static partial class Pubfunc
{
    /// <summary>Ends path with sep unless it ends so already (an empty path stays empty).</summary>
    public static void AppendPathSplitChar(ref string path, string sep)
    {
        if (!string.IsNullOrEmpty(path) && !path.EndsWith(sep)) path += sep;
    }

    private static readonly string[] s_forbiddenUploads = { ".exe", ".bat", ".cmd", ".com", ".vbs", ".js", ".msi", ".scr", ".ps1", ".dll" };

    /// <summary>Whether file is of a kind that may not be uploaded (programs and scripts).</summary>
    public static bool IsForbiddonUploadFile(string file)
    {
        return System.Array.IndexOf(s_forbiddenUploads, System.IO.Path.GetExtension(file ?? "").ToLowerInvariant()) >= 0;
    }
}
