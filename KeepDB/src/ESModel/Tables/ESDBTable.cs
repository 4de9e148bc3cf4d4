using System;
using System.Text;
using System.Xml;
using CLDBCommon;

/// <summary>
/// A database table the application defines (ES_Dt) with its fields (ES_DtFld); Created when the
/// real table RealName stands in the database. A table of an external data source names DsId/FdsName.
/// </summary>
public class ESDBTable : cPureDt
{
    public string RealName = "";
    public int DsId;
    public int FdsDbmsType;
    public string Catalog = "";
    public string Schem = "";
    public string LinkName = "";
    public bool IsView;
    /// <summary>A table the system itself keeps (ES_Dt.BuiltIn).</summary>
    public bool BuiltIn;
    /// <summary>A view's class and the classes above it, as ".id.superId...." (ES_View, ES_ViewClass); "" for a table.</summary>
    public string ViewClassPath = "";
    public bool Created;
    public bool CanMap;
    public DateTime CreTime;
    public string MapByRtNames = "";
    public string MapByRtIds = "";
    public string Acl = "";
    public ESDBFields Fields = new ESDBFields();
}

/// <summary>What the table pickers read of a table: its id (DtId), name (DtName) and external data source.</summary>
public class cPureDt
{
    public int Id;
    public string Name = "";
    public string FdsName = "";
}

/// <summary>The database tables, by index or by table name.</summary>
public class ESDBTables : ESKeyedList<ESDBTable>
{
    protected override string KeyOf(ESDBTable t) { return t.Name; }
    protected override int IdOf(ESDBTable t) { return t.Id; }

    /// <summary>The table with this id; Nothing when there is none.</summary>
    public ESDBTable FindId(object dtId) { return ItemById(dtId); }
}

/// <summary>A field of a database table (ES_DtFld).</summary>
public class ESDBField
{
    public int Id;              // FldId
    public int No;
    public string Name = "";    // FldName
    public string RealName = "";
    public CESEnum_BaseType BaseType = CESEnum_BaseType.esBaseTypeString;
    public ESDataTypes DataType = ESDataTypes.DB_STRING;
    public string InnerType = "";
    /// <summary>Its data type (ES_DtFld.DdId, an ES_DataDomain id); 0: the first data type of its inner type.</summary>
    public int DdId;
    public int L;
    public bool IsPk;
    public bool NotNull;
    public bool IsVirtual;
    public string Expr = "";
    /// <summary>A picture field's file type (jpg, png ...).</summary>
    public string PicType = "";
    /// <summary>A copy of the field, to change without touching this one.</summary>
    public ESDBField Clone() { return (ESDBField)MemberwiseClone(); }
}

/// <summary>A table's fields, by index or by field name.</summary>
public class ESDBFields : ESKeyedList<ESDBField>
{
    protected override string KeyOf(ESDBField f) { return f.Name; }
    protected override int IdOf(ESDBField f) { return f.Id; }
}

/// <summary>A table of the Word templates (ES_DtWord) with its fields (ES_DtWordFld).</summary>
public class ESDBTableWord
{
    public int Id;
    public string Name = "";
    public bool Created;
    public ESDBFieldsWord Fields = new ESDBFieldsWord();
}

/// <summary>A field of a Word templates' table, with the data standard it is filled from.</summary>
public class ESDBFieldWord
{
    public int Id;
    public string Name = "";
    public CESEnum_BaseType BaseType = CESEnum_BaseType.esBaseTypeString;
    public ESDataTypes DataType = ESDataTypes.DB_STRING;
    public int StdId;
    public string StdName = "";
    public int StdType;
    /// <summary>Not shown on the workbench.</summary>
    public bool Hidden;
}

public class ESDBFieldsWord : ESKeyedList<ESDBFieldWord>
{
    protected override string KeyOf(ESDBFieldWord f) { return f.Name; }
    protected override int IdOf(ESDBFieldWord f) { return f.Id; }
}

/// <summary>The Word templates' tables, by index or by table name.</summary>
public class ESDBTablesWord : ESKeyedList<ESDBTableWord>
{
    protected override string KeyOf(ESDBTableWord t) { return t.Name; }
    protected override int IdOf(ESDBTableWord t) { return t.Id; }

    /// <summary>
    /// The fields' data standards as &lt;FldStds&gt; with a &lt;FldStd TableName FldName StdId StdType StdName/&gt;
    /// a field that has one (read back by ESDBTableWordRepo.FromXml_Std).
    /// </summary>
    public string ToXml_Std()
    {
        StringBuilder sb = new StringBuilder();
        using (XmlWriter w = XmlWriter.Create(sb, new XmlWriterSettings { OmitXmlDeclaration = true }))
        {
            w.WriteStartElement("FldStds");
            foreach (ESDBTableWord t in m_lItems)
                foreach (ESDBFieldWord f in t.Fields)
                {
                    if (f.StdId == 0) continue;
                    w.WriteStartElement("FldStd");
                    w.WriteAttributeString("TableName", t.Name);
                    w.WriteAttributeString("FldName", f.Name);
                    w.WriteAttributeString("StdId", f.StdId.ToString());
                    w.WriteAttributeString("StdType", f.StdType.ToString());
                    w.WriteAttributeString("StdName", f.StdName);
                    w.WriteEndElement();
                }
            w.WriteEndElement();
        }
        return sb.ToString();
    }
}
