using System;
using CLDBCommon;

namespace ESBasic
{
    /// <summary>The changes a session saved to a shared form: their number (UpdId) and the data packages.</summary>
    public class ESShareDocUpdStack
    {
        public int UpdId;
        public string RcId = "";
        public string UpdStack = "";
    }
}

namespace ESBasic.Db.Impl
{
    /// <summary>Keeps the changes of shared forms (ES_ShareDocUpd), for the sessions that open them later.</summary>
    public class ESShareDocRepo : ESRepoBase
    {
        public void Connect(CESTypeConnState st, string otherDB, string localDbKey, string other) { Connect(st, otherDB, localDbKey); }

        public bool Update(ESShareDocUpdStack s)
        {
            cESParams k = ESUserRepo.Pars("RcId", ESDataTypes.ESDtString, s.RcId, "UpdId", ESDataTypes.ESDtInt4, s.UpdId);
            return _Exec("delete from ES_ShareDocUpd where RcId=? and UpdId=?", k)
                && _Exec("insert into ES_ShareDocUpd (RcId,UpdId,Stack) values (?,?,?)", ESUserRepo.Pars("RcId", ESDataTypes.ESDtString, s.RcId,
                    "UpdId", ESDataTypes.ESDtInt4, s.UpdId, "Stack", ESDataTypes.ESDtString, s.UpdStack ?? ""));
        }
    }
}
