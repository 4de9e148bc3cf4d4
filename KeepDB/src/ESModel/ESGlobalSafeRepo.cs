using System;
using CLDBCommon;

/// <summary>The application's access rules (ES_GlobalSafe, one row).</summary>
public class ESGlobalSafeRepo : ESListRepoBase
{
    private const string cstCols = "AdminDesignAll,AdminDesignAllView,ExcludeAdmin,RWHasDesignAuth,RWScope,RWDeptSet,RWRoleSet,DgnScope,DgnDeptSet";

    public CESType_AclRule GetAclRule()
    {
        return _One<CESType_AclRule>("select " + cstCols + " from ES_GlobalSafe where Id=1", null, "没有安全设置");
    }

    public bool SetAclRule(CESType_AclRule rule)
    {
        return _Exec("update ES_GlobalSafe set AdminDesignAll=?,AdminDesignAllView=?,ExcludeAdmin=?,RWHasDesignAuth=?,RWScope=?,RWDeptSet=?,RWRoleSet=?,DgnScope=?,DgnDeptSet=? where Id=1", ESUserRepo.Pars(
            "AdminDesignAll", ESDataTypes.ESDtInt4, rule.AdminDesignAll ? 1 : 0, "AdminDesignAllView", ESDataTypes.ESDtInt4, rule.AdminDesignAllView ? 1 : 0,
            "ExcludeAdmin", ESDataTypes.ESDtInt4, rule.ExcludeAdmin ? 1 : 0, "RWHasDesignAuth", ESDataTypes.ESDtInt4, rule.RWHasDesignAuth ? 1 : 0,
            "RWScope", ESDataTypes.ESDtInt4, rule.RWScope, "RWDeptSet", ESDataTypes.ESDtInt4, rule.RWDeptSet, "RWRoleSet", ESDataTypes.ESDtInt4, rule.RWRoleSet,
            "DgnScope", ESDataTypes.ESDtInt4, rule.DgnScope, "DgnDeptSet", ESDataTypes.ESDtInt4, rule.DgnDeptSet));
    }
}
