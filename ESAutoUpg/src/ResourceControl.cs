/// <summary>
/// The program's message texts by resource number. The program carries no resource table, so a
/// text is the one the caller gives; without one the number is named as undefined, as the other
/// parts' resource lookups do.
/// </summary>
public class ResourceControl
{
    public static string LoadResString(int id, string dftValue = "")
    {
        if (!string.IsNullOrEmpty(dftValue))
            return dftValue;
        return "Undefined Resource R" + id;
    }
}
