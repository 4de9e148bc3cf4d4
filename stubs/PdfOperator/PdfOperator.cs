// Stand-in for PdfOperator, the converter of workbooks to PDF. No
// converter can be had here, so a conversion ends with an error the caller reports.
public static class PdfOperator
{
    public static void Excel2PDF(string workbook, string pdf)
    {
        throw new System.NotSupportedException("No PDF converter on this machine: " + System.IO.Path.GetFileName(workbook));
    }
}
