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

/// <summary>Reads the rows of a query into a list of entities (ESModelRow.Fill); Nothing and the error on failure.</summary>
public abstract class ESListRepoBase : ESRepoBase
{
    protected L _List<L, T>(string sql, cESParams ps) where L : System.Collections.Generic.List<T>, new() where T : new()
    {
        try
        {
            L l = new L();
            using (IESRecordset rs = m_oDba.ExecQuery(sql, ps))
                for (; !rs.eof; rs.MoveNext()) l.Add(ESModelRow.Fill(new T(), rs));
            return l;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>The first row, or Nothing with the error notFound.</summary>
    protected T _One<T>(string sql, cESParams ps, string notFound) where T : new()
    {
        System.Collections.Generic.List<T> l = _List<System.Collections.Generic.List<T>, T>(sql, ps);
        if (l == null) return default(T);
        if (l.Count == 0) { SetErr(notFound, CESEnum_ErrType.Customed); return default(T); }
        return l[0];
    }

    /// <summary>The first column of the first row, or null.</summary>
    protected object _Scalar(string sql, cESParams ps)
    {
        using (IESRecordset rs = m_oDba.ExecQuery(sql, ps))
            return rs.eof ? null : rs.get_fields(0);
    }
}
