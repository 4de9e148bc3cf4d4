using System.Collections.Generic;
using CLDBCommon;

/// <summary>A template's notice (ES_TmpNotice): the template RtId whose records are announced.</summary>
public partial class ESTmpNotice
{
    public string RtId = "";
    public string RtName = "";
}

public class ESTmpNotices : List<ESTmpNotice> { }

/// <summary>The templates' notices (ES_TmpNotice).</summary>
public partial class ESTmpNoticeRepo : ESListRepoBase
{
    /// <summary>The notices of the templates the designer designs (0: all).</summary>
    public ESTmpNotices GetAllForDesigner(int designerId)
    {
        return _List<ESTmpNotices, ESTmpNotice>("select n.RtId,o.Name as RtName from ES_TmpNotice n join ES_Tmp t on t.RtId=n.RtId join ES_Obj o on o.ObjId=t.ObjId"
            + (designerId == 0 ? "" : " where o.CreUid=?") + " order by o.OrdNum", designerId == 0 ? null : ESUserRepo.Pars("CreUid", ESDataTypes.ESDtInt4, designerId));
    }
}
