using System;
using System.Drawing;

public static partial class Pubfunc
{
    /// <summary>True when the file opens as an image.</summary>
    public static bool FileIsImage(string file)
    {
        try
        {
            using (Image.FromFile(file)) return true;
        }
        catch (Exception)
        {
            return false;
        }
    }
}
