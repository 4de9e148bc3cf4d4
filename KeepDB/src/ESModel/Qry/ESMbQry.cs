namespace ESMbCore
{
    /// <summary>The mobile edition's copy of a custom query: GetOne reads the query id (with its fields) into Qry.</summary>
    public class ESMbQry : ESRepoBase
    {
        public cESQry Qry;

        public void Conn(CLDBCommon.CESTypeConnState st) { Connect(st); }

        public bool GetOne(int id)
        {
            ESQryRepo r = new ESQryRepo { dba = m_oDba, st = m_oConnState };
            Qry = r.GetOneByObjId(id, true);
            if (Qry == null) SetErr(r.ErrDescription);
            return Qry != null;
        }
    }
}
