/// <summary>
/// Which standards ESFillStdRepo/ESStd*Repo.GetAll return: by kind (stdType, or every kind but it
/// when StdTypeIsExcludeFilter; StdTypes: "3,4" a list of kinds), class, id(s), name, designer.
/// Zero or empty: no condition.
/// </summary>
public class CESType_FilterDropdown
{
    public CESEnum_StdType stdType;
    public bool StdTypeIsExcludeFilter;
    public string StdTypes = "";
    public int ClassId;
    public int DesignerId;
    public int Id;
    public string Ids = "";
    public string Name = "";
    public bool NotMultiFlds;
}

/// <summary>Which rules a rule list returns: by ids/names, type, super type, tables (rtIds), task.</summary>
public class CESType_FilterRule
{
    public string Ids = "";
    public string Names = "";
    public int Op;
    public int RuleType;
    public int SuperRuleType;
    public string rtIds = "";
    public int wftId;
}
