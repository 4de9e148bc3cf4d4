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
}
