/// <summary>Pictures of PDF pages.</summary>
public static partial class Pubfunc
{
    /// <summary>Page page of pdf as a JPG picture in folder dir (jpg gets its path); no PDF renderer can be had here, so it ends with an error.</summary>
    public static void PdfToJPG(string pdf, string dir, ref string jpg, int page, int scale)
    {
        throw new System.NotSupportedException("No PDF renderer on this machine: " + System.IO.Path.GetFileName(pdf));
    }
}
