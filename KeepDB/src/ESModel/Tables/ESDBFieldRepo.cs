using CLDBCommon;

/// <summary>The fields of the application's database tables (ES_DtFld).</summary>
public class ESDBFieldRepo : ESListRepoBase
{
    /// <summary>The fields of table dtId in their order (no virtual fields).</summary>
    public ESDBFields GetAllSimple(int dtId)
    {
        System.Collections.Generic.List<ESDBField> l = _List<System.Collections.Generic.List<ESDBField>, ESDBField>(
            "select FldId as Id,No,FldName as Name,RealName,BaseType,DataType,InnerType,L,IsPk,NotNull from ES_DtFld where DtId=? and IsVirtual=0 order by No",
            ESUserRepo.Pars("DtId", ESDataTypes.ESDtInt4, dtId));
        if (l == null) return null;
        ESDBFields fs = new ESDBFields();
        foreach (ESDBField f in l) fs.Add(f);
        return fs;
    }
}
