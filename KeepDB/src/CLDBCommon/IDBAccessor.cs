namespace CLDBCommon
{
    /// <summary>
    /// A connection to one database. Statements take their values from a cESParams: each ? of the
    /// text takes the next parameter in order, each &lt;name&gt; (or &lt;@COND_n&gt;) the next parameter
    /// of that name; a plain-text parameter is written into the statement as it is.
    /// </summary>
    public interface IDBAccessor
    {
        DBMSTypes DBMSType { get; }
        string db { get; }
        string errDescription { get; }
        int errNumber { get; }
        bool inQryBatch { get; }
        bool inTrans { get; }

        /// <summary>Runs a query and returns its last result set.</summary>
        IESRecordset ExecQuery(string sql, cESParams pars = null, object option = null);

        /// <summary>Runs a query as ExecQuery does (the paging and count queries use this form).</summary>
        IESRecordset CommitQuery(string sql, cESParams pars, object option = null, bool noLock = false, bool noCache = false, bool isCount = false, bool doScriptLog = false);

        /// <summary>Runs a statement; throws ESDBException when the database refuses it.</summary>
        void ExecSql(ref string sql, cESParams pars = null, object option = null, bool parsed = true, int useTrans = -1);

        /// <summary>Writes the values of pars into sql in place of their &lt;name&gt; placeholders.</summary>
        void MakeSql(ref string sql, cESParams pars);

        /// <summary>Inserts one row per value row of cols (columns named by the items).</summary>
        void InsertTable(string table, cESParams cols, string db = null, object option = null, int useTrans = -1);

        /// <summary>Updates the rows matching wheres (each item: name, operator, value; joined by and).</summary>
        void UpdateTable(string table, cESParams cols, cESParams wheres, string db = null, object option = null, int useTrans = -1);

        /// <summary>Writes blob columns of the rows matching wheres.</summary>
        bool SetBlob(string table, cESParams blobCols, cESParams wheres, string db = null);

        void BeginTrans();
        void CommitTrans();
        void RollbackTrans();

        /// <summary>The index-th result set of the last query.</summary>
        IESRecordset rsListItem(int index);

        void Close();
    }
}
