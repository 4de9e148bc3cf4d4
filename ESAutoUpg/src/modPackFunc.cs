using System.IO;
using System.Windows.Forms;

/// <summary>
/// Work done after a patch is applied.
/// </summary>
public class modPackFunc
{
    /// <summary>
    /// Deletes the client's local database kept in the program's localDb folder, so the client
    /// builds it again for the new version: the one named, or all of them when db is empty.
    /// </summary>
    public static void DeleteLocalDb(string db)
    {
        string dir = Path.Combine(Application.StartupPath, "localDb");
        if (!Directory.Exists(dir))
            return;
        if (string.IsNullOrEmpty(db))
            Directory.Delete(dir, true);
        else if (File.Exists(Path.Combine(dir, db)))
            File.Delete(Path.Combine(dir, db));
    }
}
