using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using CLDBCommon;

/// <summary>One value a Word document is filled with (frmDgn_CreateWord, XmlWord.FillDataToWord): TimeFmt a CESEnum_TimeFmt for dates.</summary>
public class WordData
{
    public CESEnum_BaseType BaseType = CESEnum_BaseType.esBaseTypeString;
    public int TimeFmt;
    public object Val;
}

/// <summary>How a document made from a Word template is named: WordValue its template's name and the first value it is filled with.</summary>
public enum CESEnum_TmpWordNamingRule { WordValue = 1 }

public partial class ESTmpWord
{
    /// <summary>
    /// The name (no folder, no extension) of a document made from the template with data
    /// ("table|style" to field to a list of WordData): its name, with WordValue the first value
    /// of the data (by table and field) too, and the time it is made.
    /// </summary>
    public string MakeFileName(CESEnum_TmpWordNamingRule rule, Hashtable data, string other, object tabs)
    {
        string s = RtName;
        if (rule == CESEnum_TmpWordNamingRule.WordValue && data != null)
        {
            SortedDictionary<string, string> first = new SortedDictionary<string, string>();
            foreach (DictionaryEntry t in data)
                foreach (DictionaryEntry f in (Hashtable)t.Value)
                    foreach (WordData d in (ArrayList)f.Value)
                        if (d.Val != null && Convert.ToString(d.Val) != "" && d.BaseType != CESEnum_BaseType.esBaseTypePic) { first[t.Key + "\n" + f.Key] = Convert.ToString(d.Val); break; }
            foreach (string v in first.Values) { s += "_" + v; break; }
        }
        s += "_" + DateTime.Now.ToString("yyyyMMddHHmmss");
        foreach (char c in System.IO.Path.GetInvalidFileNameChars()) s = s.Replace(c, '_');
        return s;
    }
}

public partial class ESTmpWordRepo
{
    /// <summary>The Word template rtId with its parameters, its file written to the work folder.</summary>
    public ESTmpWord GetOne(string rtId) { return GetOne(rtId, CESEnum_KeyName.RtId, true, "", true, false); }

    /// <summary>The stored pictures (ES_Pic) of the numbers pics (comma-separated) written to folder: number to file; numbers with no picture are left out.</summary>
    public Dictionary<string, string> GetPicsToLocal(string pics, string folder)
    {
        Dictionary<string, string> d = new Dictionary<string, string>();
        try
        {
            Directory.CreateDirectory(folder);
            foreach (string no in pics.Split(','))
            {
                if (d.ContainsKey(no)) continue;
                using (IESRecordset rs = m_oDba.ExecQuery("select FileName,Data from ES_Pic where PicNo=?", ESUserRepo.Pars("PicNo", ESDataTypes.ESDtString, no)))
                {
                    if (rs.eof) continue;
                    string f = Path.Combine(folder, no + Path.GetExtension(rs.get_fieldsText("FileName")));
                    File.WriteAllBytes(f, (byte[])rs.get_fields("Data"));
                    d[no] = f;
                }
            }
        }
        catch (Exception ex) { SetErr(ex); }
        return d;
    }
}
