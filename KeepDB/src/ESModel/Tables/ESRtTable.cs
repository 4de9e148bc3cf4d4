using System;
using System.Linq;
using System.Text;
using System.Xml;

/// <summary>
/// A table placed on a template (ES_Rtt, read through ES_v_RTTS): the database table DtId/Name
/// on sheet SheetId of template RtId, with its fields.
/// </summary>
public class ESRtTable
{
    public int Id;              // RttId
    public string RtId = "";
    public string RtName = "";
    public int DtId;
    public string Name = "";    // DtName
    public string RealName = "";
    public string RefName = "";
    public string Alias = "";
    public int SheetId;
    public string SheetName = "";
    public bool Created;
    public bool Hidden;
    public int Num;
    public int Style = 1;
    public bool Required;
    public bool ExtDownward;
    public bool ExtRightward;
    public string SysFldOrd = "";
    public string HiddenFlds = "";
    public bool InLinkServer;
    public int ErrNumber;
    public string ErrDescription = "";
    public ESRtFields Fields = new ESRtFields();
    /// <summary>The table's attached (computed and joined) fields, as ESAttchFieldRepo.GetAll reads them.</summary>
    public System.Collections.Generic.List<ESAttchField> AttchFields = new System.Collections.Generic.List<ESAttchField>();

    /// <summary>The fields in the order the workbench lists them: as they stand on the sheet, row by row, left to right; fields without a cell last.</summary>
    public ESRtFields OrdFieldsOnWorkbench
    {
        get
        {
            ESRtFields r = new ESRtFields();
            foreach (ESRtField f in Fields.Cast<ESRtField>().OrderBy(f => f.Rf == 0 ? int.MaxValue : f.Rf).ThenBy(f => f.Cf)) r.Add(f);
            return r;
        }
    }

    /// <summary>ToXml() into xml.</summary>
    public bool ToXml(ref string xml) { xml = ToXml(); return true; }

    /// <summary>The table and its fields as an &lt;rtt&gt; element (read back by ESRtTableRepo.FromXml).</summary>
    public string ToXml()
    {
        StringBuilder sb = new StringBuilder();
        using (XmlWriter w = XmlWriter.Create(sb, new XmlWriterSettings { OmitXmlDeclaration = true }))
        {
            w.WriteStartElement("rtt");
            w.WriteAttributeString("name", Name);
            w.WriteAttributeString("alias", Alias);
            w.WriteAttributeString("sheetId", SheetId.ToString());
            w.WriteAttributeString("style", Style.ToString());
            w.WriteAttributeString("hidden", Hidden ? "1" : "0");
            foreach (ESRtField f in Fields)
            {
                w.WriteStartElement("rtf");
                w.WriteAttributeString("name", f.Name);
                w.WriteAttributeString("baseType", ((int)f.BaseType).ToString());
                w.WriteAttributeString("l", f.L.ToString());
                w.WriteAttributeString("rng", f.DataRng);
                w.WriteEndElement();
            }
            w.WriteEndElement();
        }
        return sb.ToString();
    }
}

/// <summary>A template's tables, by index or by table name.</summary>
public class ESRtTables : ESKeyedList<ESRtTable>
{
    /// <summary>The tables with their fields as &lt;rtts&gt;&lt;rtt .../&gt;...; withHidden: the hidden ones too.</summary>
    public string GenerateXML(bool withHidden)
    {
        StringBuilder sb = new StringBuilder("<rtts>");
        foreach (ESRtTable t in this) if (withHidden || !t.Hidden) sb.Append(t.ToXml());
        return sb.Append("</rtts>").ToString();
    }

    public bool bExport;
    public bool bPrint;
    public bool bInitData;

    protected override string KeyOf(ESRtTable t) { return t.Name; }
    protected override int IdOf(ESRtTable t) { return t.Id; }

    /// <summary>The field with this id (RtfId) in any of the tables; Nothing when none has it.</summary>
    public ESRtField FindFld(object rtfId)
    {
        foreach (ESRtTable t in m_lItems)
        {
            ESRtField f = t.Fields.ItemById(rtfId);
            if (f != null) return f;
        }
        return null;
    }

    /// <summary>The field of table tabName named fldName; Nothing when there is none.</summary>
    public ESRtField FindFld(string tabName, string fldName)
    {
        ESRtTable t = this[tabName];
        return t == null ? null : t.Fields[fldName];
    }

    /// <summary>
    /// Whether cell ranges of two fields on one sheet overlap; each overlapping pair goes into
    /// overlap as "table.field - table.field", one a line.
    /// </summary>
    public bool FldsOverlap(ref string overlap)
    {
        StringBuilder sb = new StringBuilder();
        for (int i = 0; i < m_lItems.Count; i++)
            for (int j = i; j < m_lItems.Count; j++)
            {
                ESRtTable a = m_lItems[i], b = m_lItems[j];
                if (a.SheetId != b.SheetId) continue;
                for (int x = 0; x < a.Fields.Count; x++)
                    for (int y = (i == j ? x + 1 : 0); y < b.Fields.Count; y++)
                    {
                        ESRtField f = a.Fields[x], g = b.Fields[y];
                        if (f.Rf == 0 || g.Rf == 0) continue;
                        if (f.Rf <= g.Rt && g.Rf <= f.Rt && f.Cf <= g.Ct && g.Cf <= f.Ct)
                            sb.AppendLine(a.Name + "." + f.Name + " - " + b.Name + "." + g.Name);
                    }
            }
        overlap = sb.ToString();
        return overlap.Length > 0;
    }

    /// <summary>
    /// A data filter with each field reference [rtfId] replaced by the field's name, [table].[field]
    /// when withTable is set.
    /// </summary>
    public string ReplaceFilterFlds(string filter, bool withTable)
    {
        if (string.IsNullOrEmpty(filter)) return filter;
        foreach (ESRtTable t in m_lItems)
            foreach (ESRtField f in t.Fields)
                filter = filter.Replace("[" + f.Id + "]", withTable ? "[" + t.Name + "].[" + f.Name + "]" : "[" + f.Name + "]");
        return filter;
    }
}

/// <summary>A field of a table on a template (ES_Rtf, read through ES_v_Rtfs) with its cell range.</summary>
public class ESRtField
{
    public int Id;              // RtfId
    public int RttId;
    public int BaseFldId;       // the database field (ES_DtFld.FldId)
    public string DtName = "";
    public string Name = "";    // FldName
    public string Alias = "";
    public CESEnum_BaseType BaseType = CESEnum_BaseType.esBaseTypeString;
    public int L;
    public int Rf, Cf, Rt, Ct;  // first row, first column, last row, last column
    public int SheetId;         // the sheet of its table (es_v_rtfs)
    public string DataRng = "";
    public string DataFormat = "";
    public int TimeFmt;         // CESEnum_TimeFmt: 0 date or time, 1 date, 2 time, 3 date and time, 4 year and month
    public string HeadMark = "";
    public bool Hidden;
    public bool NotNull;
    public ESNotNullCond NotNullCond = new ESNotNullCond();
    public string Prompt = "";
    public int GrpNo;
    public int GrpOrdType;
    public bool IsFindFld;
    public bool IsMerge;
    public int MergeDependFld;
    public bool IsIdentity;
    public bool IsVirtual;
    public bool IsSignature;
    public bool Is2dBarcode;
    public bool HasBindFld;
    /// <summary>The parts of its standard that fields fill (ESRtFieldRepo.GetIdPart and the like read them).</summary>
    public ESRtFldStd_BindTos FldIdBinds = new ESRtFldStd_BindTos();
    public ESRtFldLinks FldLinks = new ESRtFldLinks();
    /// <summary>Its standards (ES_Rtf.Stds, JSON); StdId/StdType/StdName: the first.</summary>
    public ESRtFldStds FldStdList = new ESRtFldStds();
    /// <summary>Its definition in its data table (ES_DtFld): column type, key, not made in the table.</summary>
    public string InnerType = "";
    /// <summary>Its data type (ES_DtFld.DdId, an ES_DataDomain id); 0: the first data type of its inner type.</summary>
    public int DdId;
    /// <summary>Its column type, as the expression editor's caption shows it.</summary>
    public string DataType { get { return InnerType; } }
    public bool IsPk;
    /// <summary>On the form: not editable, not cleared with the form, special (kept as text), taken by fingerprint.</summary>
    public bool NoEdit, NoClear, Special, InputFinger;
    public string OpCondSpec = "";
    public string ListFill = "";
    public int LinkType;
    public int StdId;
    public int StdType;
    public string StdName = "";
    public bool StdMia;
}

/// <summary>A table's fields, by index or by field name.</summary>
public class ESRtFields : ESKeyedList<ESRtField>
{
    /// <summary>By index, by name, or by "F" and the field's id (as the table designer keys its fields).</summary>
    public new ESRtField this[object key]
    {
        get
        {
            ESRtField f = base[key];
            int id;
            string s = key as string;
            if (f == null && s != null && s.StartsWith("F") && int.TryParse(s.Substring(1), out id)) f = ItemById(id);
            return f;
        }
    }

    protected override string KeyOf(ESRtField f) { return f.Name; }
    protected override int IdOf(ESRtField f) { return f.Id; }

    /// <summary>The field named name or shown under the alias name (case-insensitive); Nothing when none.</summary>
    public ESRtField FindByNameOrAlias(string name)
    {
        return m_lItems.Find(f => string.Equals(f.Name, name, System.StringComparison.OrdinalIgnoreCase) || (f.Alias != "" && string.Equals(f.Alias, name, System.StringComparison.OrdinalIgnoreCase)));
    }
}

/// <summary>When a field must be filled: the condition Cond, and Distinct whether its value must differ from the other records'.</summary>
public class ESNotNullCond
{
    public string Cond = "";
    public bool Distinct;
}
