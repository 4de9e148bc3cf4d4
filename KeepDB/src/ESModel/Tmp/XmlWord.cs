using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using CLDBCommon;
using DocumentFormat.OpenXml.Packaging;
using DocumentFormat.OpenXml.Wordprocessing;

/// <summary>The Word documents' files (through DocumentFormat.OpenXml), for the client and the add-in: whether a
/// file is a .docx, a Word XML document (flat OPC, "*.xml") turned into one, and a document made from a Word template.</summary>
public static class XmlWord
{
    /// <summary>True when file is an Office Open XML Word document (.docx).</summary>
    public static bool IsOpenXml(string file)
    {
        try { using (WordprocessingDocument doc = WordprocessingDocument.Open(file, false)) return doc.MainDocumentPart != null; }
        catch (Exception) { return false; }
    }

    /// <summary>Writes the Word XML document file as the .docx dest; false when file is no such document.</summary>
    public static bool WordToDocx(string file, string dest)
    {
        try
        {
            using (WordprocessingDocument doc = WordprocessingDocument.FromFlatOpcString(File.ReadAllText(file)))
            using (doc.Clone(dest)) { }
            return true;
        }
        catch (Exception) { return false; }
    }

    private static readonly Regex s_Fld = new Regex(@"\{([\p{L}\p{N}_]+)\.([\p{L}\p{N}_]+)\}");

    /// <summary>
    /// Writes file: the Word template tmp's document with each {table.field} of its tables filled from data
    /// ("T{rttId}|style" or "table|style" to field name to the list of its WordData). A field of a list
    /// table (style other than 1) in a table row repeats the row for each of its values; elsewhere a field
    /// takes its first value. 0 when written; -1 when the template is no .docx (nor Word XML document),
    /// -2 when a PDF is asked for (no converter here).
    /// </summary>
    public static int FillDataToWord(ESTmpWord tmp, Hashtable data, string file, CESTypeConnState connState, bool overwrite)
    {
        if (tmp.ExportFileType == (int)CESEnum_ExportFileType.pdf) return -2;
        if (!IsOpenXml(tmp.TmpFile) && !WordToDocx(tmp.TmpFile, file)) return -1;
        if (IsOpenXml(tmp.TmpFile)) File.Copy(tmp.TmpFile, file, overwrite);

        ESRtTableWordRepo repo = new ESRtTableWordRepo();
        repo.Connect(connState);
        ESRtTablesWord rtts = repo.GetRtTablesOnRt(tmp.RtId);
        if (rtts == null) throw new Exception(repo.ErrDescription);
        // table name -> (field name -> values), and the list tables' names
        Dictionary<string, Hashtable> vals = new Dictionary<string, Hashtable>(StringComparer.OrdinalIgnoreCase);
        List<string> lists = new List<string>();
        foreach (string k in data.Keys)
        {
            string[] a = k.Split('|');
            string name = a[0];
            foreach (ESRtTableWord t in rtts) if ("T" + t.Id == a[0]) name = t.Name;
            vals[name] = (Hashtable)data[k];
            if (a.Length > 1 && a[1] != "1") lists.Add(name);
        }

        using (WordprocessingDocument doc = WordprocessingDocument.Open(file, true))
        {
            Body body = doc.MainDocumentPart.Document.Body;
            foreach (TableRow row in body.Descendants<TableRow>().ToList())
            {
                int n = 0;
                foreach (Match m in s_Fld.Matches(row.InnerText))
                    if (lists.Contains(m.Groups[1].Value)) n = Math.Max(n, Values(vals, m).Count);
                if (n == 0) continue;
                for (int i = 0; i < n; i++)
                {
                    TableRow copy = (TableRow)row.CloneNode(true);
                    Fill(copy, vals, i);
                    row.InsertBeforeSelf(copy);
                }
                row.Remove();
            }
            Fill(body, vals, 0);
            doc.MainDocumentPart.Document.Save();
        }
        return 0;
    }

    /// <summary>The values of the field m names; none when data has no such table or field.</summary>
    private static ArrayList Values(Dictionary<string, Hashtable> vals, Match m)
    {
        Hashtable t;
        if (!vals.TryGetValue(m.Groups[1].Value, out t) || !t.ContainsKey(m.Groups[2].Value)) return new ArrayList();
        return (ArrayList)t[m.Groups[2].Value];
    }

    /// <summary>Puts value i of each field into the paragraphs of e that name one ("" when it has none).</summary>
    private static void Fill(DocumentFormat.OpenXml.OpenXmlElement e, Dictionary<string, Hashtable> vals, int i)
    {
        foreach (Paragraph p in e.Descendants<Paragraph>().ToList())
        {
            if (!s_Fld.IsMatch(p.InnerText)) continue;
            List<Text> texts = p.Descendants<Text>().ToList();
            texts[0].Text = s_Fld.Replace(p.InnerText, m => ToText(Values(vals, m), i));
            texts[0].Space = DocumentFormat.OpenXml.SpaceProcessingModeValues.Preserve;
            for (int j = 1; j < texts.Count; j++) texts[j].Text = "";
        }
    }

    /// <summary>Value i of l as text, a date in its format (TimeFmt: 1 date, 2 time, 3 both, 4 year and month); "" when there is none.</summary>
    private static string ToText(ArrayList l, int i)
    {
        if (i >= l.Count) return "";
        WordData d = (WordData)l[i];
        if (d.Val == null || d.Val is DBNull) return "";
        DateTime t;
        if (d.BaseType != CESEnum_BaseType.esBaseTypeDate || !DateTime.TryParse(Convert.ToString(d.Val), out t)) return Convert.ToString(d.Val);
        switch (d.TimeFmt)
        {
            case 1: return t.ToString("yyyy-MM-dd");
            case 2: return t.ToString("HH:mm:ss");
            case 3: return t.ToString("yyyy-MM-dd HH:mm:ss");
            case 4: return t.ToString("yyyy-MM");
        }
        return t.ToString(t.TimeOfDay == TimeSpan.Zero ? "yyyy-MM-dd" : "yyyy-MM-dd HH:mm:ss");
    }
}
