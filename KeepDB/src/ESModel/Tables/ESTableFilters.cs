/// <summary>Which database tables ESDBTableRepo.GetAll returns.</summary>
public class CESType_FilterTable
{
    public string rtId = "";        // only the tables placed on this template
    public string dtNames = "";     // only these, comma-separated
    public string fdsName = "";     // only the tables of this external data source
    public bool createdOnly;
    public bool noView;
    public int tableType;           // 0 all, 1 the application's own, 2 the system's (BuiltIn), 3 external
}

/// <summary>Which template tables ESRtTableRepo.GetAll returns.</summary>
public class CESType_FilterRtTable
{
    public string RtId = "";        // comma-separated template ids
    public bool CreatedOnly;
    public bool ExcludeHidden;
}

/// <summary>A field of a list standard: which field is shown and which is returned.</summary>
public class CESType_ListFld
{
    public int FldId;
    public string DispName = "";
    public CESEnum_BaseType BaseType = CESEnum_BaseType.esBaseTypeString;
    public bool IsReturnText;
}

/// <summary>The CAD programs a document belongs to.</summary>
public enum CESEnum_CaxDocType
{
    kCaxTypeUnknown = 0,
    kCaxTypeAcad = 1,
    kCaxTypeProe = 2,
    kCaxTypeSldWorks = 3
}
