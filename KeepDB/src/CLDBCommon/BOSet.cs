using System;
using System.Collections.Generic;

namespace CLDBCommon
{
    /// <summary>
    /// A business object over a main table and its sub tables, all on one accessor. A repository
    /// defines its tables in Init_ and fills or reads its values in SetBO_/GetBO_.
    /// </summary>
    public abstract class BOSet : BaseDBOperator
    {
        public enum Enum_SaveAction
        {
            none = 0,
            save = 1
        }

        public enum Enum_RelaType
        {
            One2One = 0,
            One2Many = 1
        }

        private class _SubInfo
        {
            public BOTable Table;
            public Enum_SaveAction SaveAction;
            public Enum_RelaType RelaType;
            public bool MustExist;
            public string RelaFlds;
        }

        private readonly BOTable m_oMain = new BOTable();
        private readonly Dictionary<string, _SubInfo> m_hSubs = new Dictionary<string, _SubInfo>(StringComparer.OrdinalIgnoreCase);

        public BOTable MainTable { get { return m_oMain; } }

        public BOTable SubTable(string tableName)
        {
            _SubInfo s;
            if (!m_hSubs.TryGetValue(tableName, out s))
                throw new ESProgException(string.Format("Sub table '{0}' not defined", tableName));
            return s.Table;
        }

        protected abstract void Init_();
        protected abstract void GetBO_();
        protected abstract void SetBO_();

        private IEnumerable<BOTable> _Tables()
        {
            yield return m_oMain;
            foreach (_SubInfo s in m_hSubs.Values) yield return s.Table;
        }

        public override IDBAccessor dba
        {
            get { return m_oDba; }
            set { JoinTrans(value); }
        }

        public override CESTypeConnState st
        {
            get { return m_oConnState; }
            set
            {
                m_oConnState = value;
                foreach (BOTable t in _Tables()) t.st = value;
            }
        }

        public override void JoinTrans(IDBAccessor dba)
        {
            m_oDba = dba;
            foreach (BOTable t in _Tables()) t.JoinTrans(dba);
        }

        public void SetMainTable(string tableName, string viewName = "", string tableNameDisp = "", string tableAlias = "", string dftOrderFlds = "", string db = "")
        {
            m_oMain.SetTableName(tableName, viewName, tableNameDisp, tableAlias, db);
            m_oMain.DftOrderFlds = dftOrderFlds;
        }

        public void AddFldInMain(string fldName, ESDataTypes dataType = ESDataTypes.DB_STRING, string fldNameDisp = "", string fldAlias = "", int strLen = 0, bool isPk = false, CESEnum_SysId sysIdName = CESEnum_SysId.none, bool isReadonly = false)
        {
            m_oMain.AddField(fldName, dataType, fldNameDisp, fldAlias, strLen, isPk, sysIdName, isReadonly);
        }

        public void AddSubTable(string tableName, string viewName = "", string tableNameDisp = "", string tableAlias = "", bool mustExist = false, Enum_SaveAction saveAction = Enum_SaveAction.save, Enum_RelaType relaType = Enum_RelaType.One2Many, string db = "", string relaFlds = "")
        {
            BOTable t = new BOTable();
            t.SetTableName(tableName, viewName, tableNameDisp, tableAlias, db);
            t.dba = m_oDba;
            t.st = m_oConnState;
            m_hSubs[tableName] = new _SubInfo() { Table = t, SaveAction = saveAction, RelaType = relaType, MustExist = mustExist, RelaFlds = relaFlds };
        }

        public void AddFldInSub(string tableName, string fldName, ESDataTypes dataType = ESDataTypes.DB_STRING, string fldNameDisp = "", string fldAlias = "", int strLen = 0, bool isPk = false)
        {
            SubTable(tableName).AddField(fldName, dataType, fldNameDisp, fldAlias, strLen, isPk);
        }

        /// <summary>
        /// Opens the accessor: on otherDB when given, else on the state's database.
        /// </summary>
        public void Connect(CESTypeConnState st, string otherDB = "", string localDbKey = "")
        {
            m_oConnState = st;
            IDBAccessor a = DBHelper.CreateDba(st, otherDB);
            if (a == null) throw new ESDBException("Cannot connect to the database " + (string.IsNullOrEmpty(otherDB) ? st.db : otherDB));
            m_oDba = a;
            foreach (BOTable t in _Tables())
            {
                t.st = st;
                t.dba = a;
            }
        }

        public void ClearValues()
        {
            foreach (BOTable t in _Tables()) t.ClearValues();
        }

        public void ClearValuesAndFilter()
        {
            foreach (BOTable t in _Tables()) t.ClearValuesAndFilter();
        }

        /// <summary>Inserts the records of the main table and of the sub tables that are saved, in one transaction.</summary>
        public bool Add()
        {
            bool intran = false;
            try
            {
                BeginTrans(ref intran);
                foreach (BOTable t in _SavedTables())
                {
                    if (!t.Add2DB()) ThrowError(t.ErrInfo);
                }
                return CommitTrans(ref intran);
            }
            catch (Exception e)
            {
                SetErr(e);
                return false;
            }
            finally
            {
                EndTrans(intran);
            }
        }

        /// <summary>Deletes the main table's rows matching its filter, in one transaction.</summary>
        public bool Delete()
        {
            bool intran = false;
            try
            {
                BeginTrans(ref intran);
                if (!m_oMain.Delete()) ThrowError(m_oMain.ErrInfo);
                return CommitTrans(ref intran);
            }
            catch (Exception e)
            {
                SetErr(e);
                return false;
            }
            finally
            {
                EndTrans(intran);
            }
        }

        private IEnumerable<BOTable> _SavedTables()
        {
            yield return m_oMain;
            foreach (_SubInfo s in m_hSubs.Values)
                if (s.SaveAction != Enum_SaveAction.none) yield return s.Table;
        }
    }
}
