using System;
using CLDBCommon;

/// <summary>
/// Base of the ES model's repositories that work with plain statements rather than BOSet tables:
/// Connect opens the database the state names (or otherDB).
/// </summary>
public abstract class ESRepoBase : BaseDBOperator
{
    public void Connect(CESTypeConnState st, string otherDB = "", string localDbKey = "")
    {
        m_oConnState = st;
        IDBAccessor a = DBHelper.CreateDba(st, otherDB);
        if (a == null) throw new ESDBException("Cannot connect to the database " + (string.IsNullOrEmpty(otherDB) ? st.db : otherDB));
        m_oDba = a;
    }

    /// <summary>Runs a statement; false, with the error kept, when it fails.</summary>
    protected internal bool _Exec(string sql, cESParams ps)
    {
        try
        {
            m_oDba.ExecSql(ref sql, ps);
            return true;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }
}
