using System;

namespace CLDBCommon
{
    /// <summary>
    /// What every table object and repository shares: the accessor and connection state it works
    /// on, the last error, and the transaction calls. A transaction is owned by the call that began
    /// it: BeginTrans sets its flag only when no transaction was open, CommitTrans commits only for
    /// that owner, and EndTrans rolls back when the owner did not commit.
    /// </summary>
    public class BaseDBOperator
    {
        protected IDBAccessor m_oDba;
        protected CESTypeConnState m_oConnState;
        protected bool m_bExisting;
        protected string m_sSourceFilePath = "";

        private string m_sErrInfo = "";
        private int m_iErrNumber;
        private string m_sErrSource = "";
        private CESEnum_ErrType m_iErrType;

        public virtual IDBAccessor dba
        {
            get { return m_oDba; }
            set { m_oDba = value; }
        }

        public virtual CESTypeConnState st
        {
            get { return m_oConnState; }
            set { m_oConnState = value; }
        }

        public bool Existing { get { return m_bExisting; } }
        public string ErrInfo { get { return m_sErrInfo; } }
        public string ErrDescription { get { return m_sErrInfo; } }
        public int ErrNumber { get { return m_iErrNumber; } }
        public string ErrSource { get { return m_sErrSource; } }
        public CESEnum_ErrType ErrType { get { return m_iErrType; } }

        public void SetErr(string errInfo)
        {
            SetErr(errInfo, 0, CESEnum_ErrType.Customed);
        }

        public void SetErr(string errInfo, CESEnum_ErrType errType, string source = "")
        {
            m_sErrInfo = errInfo;
            m_iErrNumber = string.IsNullOrEmpty(errInfo) ? 0 : -1;
            m_iErrType = errType;
            m_sErrSource = source ?? "";
        }

        public void SetErr(string errInfo, int errNumber, CESEnum_ErrType errType)
        {
            m_sErrInfo = errInfo;
            m_iErrNumber = errNumber == 0 && !string.IsNullOrEmpty(errInfo) ? -1 : errNumber;
            m_iErrType = errType;
            m_sErrSource = GetType().Name;
        }

        /// <summary>Error errNumber, its resource text filled with args.</summary>
        public void SetErr(int errNumber, CESEnum_ErrType errType, params string[] args)
        {
            SetErr(ResourceExternal.ErrMsg(errNumber, args), errNumber, errType);
        }

        public void SetErr(int errNumber, string[] args)
        {
            SetErr(errNumber, CESEnum_ErrType.Customed, args);
        }

        public void SetErr(Exception e)
        {
            int n = 0;
            if (e is ESProgException) n = ((ESProgException)e).ErrNumber;
            if (e is ESUserInputException) n = ((ESUserInputException)e).ErrNumber;
            SetErr(e.Message, n, e is ESProgException ? CESEnum_ErrType.ProgramErr : CESEnum_ErrType.Customed);
        }

        public void ThrowError(string msg)
        {
            throw new ESDBException(msg);
        }

        /// <summary>Begins a transaction unless one is open; intran tells whether this call began it.</summary>
        public void BeginTrans(ref bool intran)
        {
            if (m_oDba.inTrans)
            {
                intran = false;
                return;
            }
            m_oDba.BeginTrans();
            intran = true;
        }

        /// <summary>Commits the transaction this caller began; false (with the error) when that fails.</summary>
        public bool CommitTrans(ref bool intran)
        {
            if (!intran) return true;
            try
            {
                m_oDba.CommitTrans();
                intran = false;
                return true;
            }
            catch (Exception e)
            {
                SetErr(e);
                return false;
            }
        }

        /// <summary>Rolls back the transaction this caller began and did not commit.</summary>
        public void EndTrans(bool intran)
        {
            if (intran && m_oDba != null && m_oDba.inTrans)
            {
                m_oDba.RollbackTrans();
            }
        }

        /// <summary>Works on the caller's accessor, so its transaction takes in this object's statements.</summary>
        public virtual void JoinTrans(IDBAccessor dba)
        {
            m_oDba = dba;
        }

        public string GetDisplayName(Enum_DispName id)
        {
            return id.ToString();
        }
    }
}
