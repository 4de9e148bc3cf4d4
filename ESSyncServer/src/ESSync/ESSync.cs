using System;
using System.Threading;
using CLDBCommon;

namespace ESSync
{
    /// <summary>
    /// The data-sharing business component of the sync server, on the ES database (tables
    /// es_sync_*): whether this server shares data and on which port it listens, the sub servers
    /// that register for a shared database and the distribution server that database hands out, and
    /// the schedule that syncs each sub server. A failed call returns false (or 0) and leaves its
    /// reason in ErrDesc. One statement at a time: the instances opened on one thread share a
    /// connection, and cScheAgent's two timers share an instance.
    /// </summary>
    public class ESSync
    {
        public string ErrDesc = "";

        private static readonly object s_oRefreshLock = new object();
        private static readonly object s_oDbLock = new object();

        private IDBAccessor m_oDba;

        /// <summary>
        /// Connects to the ES database; a failure is left in ErrDesc.
        /// </summary>
        public ESSync()
        {
            try
            {
                cDBAccessor dba = new cDBAccessor(new CESTypeConnState() { db = DBHelper.SystemDb }, DBHelper.SystemDb);
                dba.Open();
                m_oDba = dba;
            }
            catch (Exception e)
            {
                ErrDesc = e.Message;
            }
        }

        /// <summary>
        /// This server (the row of es_sync_server named by the machine name) has data sharing on.
        /// </summary>
        public bool UseSync()
        {
            IESRecordset rs = _Query("select UseSync from es_sync_server where ServerName = <ServerName>",
                _Params("ServerName", Environment.MachineName));
            return !rs.eof && rs.get_fieldsInt("UseSync") == 1;
        }

        /// <summary>
        /// The port this server listens on for its sub servers; 0 when none is set.
        /// </summary>
        public int GetListenPort()
        {
            IESRecordset rs = _Query("select ListenPort from es_sync_server where ServerName = <ServerName>",
                _Params("ServerName", Environment.MachineName));
            return rs.eof ? 0 : rs.get_fieldsInt("ListenPort");
        }

        /// <summary>
        /// Registers a sub server for a shared database: a new name gets a row (and so its number),
        /// a known one its new registration time.
        /// </summary>
        public bool RegistSubServer(string subServerName, string db)
        {
            try
            {
                if (_Query("select Db from es_sync_db where Db = <Db>", _Params("Db", db)).eof)
                {
                    ErrDesc = "数据库[" + db + "]未启用数据共享！";
                    return false;
                }
                cESParams pars = _Params("SubServerName", subServerName, "Db", db, "RegTime", DateTime.Now);
                if (_Query("select SubServerNo from es_sync_subserver where SubServerName = <SubServerName> and Db = <Db>", pars).eof)
                    _Exec("insert into es_sync_subserver (SubServerName, Db, RegTime) values (<SubServerName>, <Db>, <RegTime>)", pars);
                else
                    _Exec("update es_sync_subserver set RegTime = <RegTime> where SubServerName = <SubServerName> and Db = <Db>", pars);
                return true;
            }
            catch (Exception e)
            {
                ErrDesc = e.Message;
                return false;
            }
        }

        /// <summary>
        /// The distribution server of a shared database; throws when the database has none.
        /// </summary>
        public void GetDistServerMsg(string db, ref string distServerName, ref string distServerIp, ref int distServerPort,
            ref string winLogin, ref string winPwd, ref string rootPath)
        {
            IESRecordset rs = _Query("select DistServerName, DistServerIp, DistServerPort, WinLogin, WinPwd, RootPath from es_sync_db where Db = <Db>",
                _Params("Db", db));
            if (rs.eof)
                throw new Exception("数据库[" + db + "]没有分发服务器！");
            distServerName = rs.get_fieldsText("DistServerName");
            distServerIp = rs.get_fieldsText("DistServerIp");
            distServerPort = rs.get_fieldsInt("DistServerPort");
            winLogin = rs.get_fieldsText("WinLogin");
            winPwd = rs.get_fieldsText("WinPwd");
            rootPath = rs.get_fieldsText("RootPath");
        }

        /// <summary>
        /// Gives the registered sub server with the number subServerNo its new name.
        /// </summary>
        public bool ChangeServerName(string subServerName, string subServerNo)
        {
            try
            {
                cESParams pars = _Params("SubServerName", subServerName, "SubServerNo", subServerNo);
                if (_Query("select SubServerNo from es_sync_subserver where SubServerNo = <SubServerNo>", pars).eof)
                {
                    ErrDesc = "子服务器[" + subServerNo + "]不存在！";
                    return false;
                }
                _Exec("update es_sync_subserver set SubServerName = <SubServerName> where SubServerNo = <SubServerNo>", pars);
                return true;
            }
            catch (Exception e)
            {
                ErrDesc = e.Message;
                return false;
            }
        }

        /// <summary>
        /// Runs each due schedule: logs the sync of its sub server and sets its next time. A due
        /// schedule whose sub server is no longer registered stops the run.
        /// </summary>
        public bool ExecSche()
        {
            try
            {
                IESRecordset rs = _Query("select s.ScheId, s.SubServerNo, s.IntervalMin, ss.SubServerNo as ServerNo from es_sync_sche s" +
                    " left join es_sync_subserver ss on ss.SubServerNo = s.SubServerNo" +
                    " where s.NextTime is null or s.NextTime <= <Now>", _Params("Now", DateTime.Now));
                while (!rs.eof)
                {
                    if (rs.get_fieldIsNull("ServerNo"))
                    {
                        ErrDesc = "调度中的服务器不存在！";
                        return false;
                    }
                    DateTime now = DateTime.Now;
                    cESParams pars = _Params("ScheId", rs.get_fieldsInt("ScheId"), "SubServerNo", rs.get_fieldsInt("SubServerNo"),
                        "ExecTime", now, "NextTime", now.AddMinutes(rs.get_fieldsInt("IntervalMin")));
                    _Exec("insert into es_sync_log (ScheId, SubServerNo, ExecTime) values (<ScheId>, <SubServerNo>, <ExecTime>)", pars);
                    _Exec("update es_sync_sche set LastTime = <ExecTime>, NextTime = <NextTime> where ScheId = <ScheId>", pars);
                    rs.MoveNext();
                }
                return true;
            }
            catch (Exception e)
            {
                ErrDesc = e.Message;
                return false;
            }
        }

        /// <summary>
        /// Sets each sub server's last sync time from the sync log; one refresh at a time.
        /// </summary>
        public bool RefreshSyncInfo()
        {
            if (!Monitor.TryEnter(s_oRefreshLock))
            {
                ErrDesc = "同步信息刷新正在运行中！";
                return false;
            }
            try
            {
                _Exec("update es_sync_subserver set LastSyncTime =" +
                    " (select max(l.ExecTime) from es_sync_log l where l.SubServerNo = es_sync_subserver.SubServerNo)", new cESParams());
                return true;
            }
            catch (Exception e)
            {
                ErrDesc = e.Message;
                return false;
            }
            finally
            {
                Monitor.Exit(s_oRefreshLock);
            }
        }

        private static cESParams _Params(params object[] nameValues)
        {
            cESParams pars = new cESParams();
            for (int i = 0; i < nameValues.Length; i += 2)
            {
                object v = nameValues[i + 1];
                ESDataTypes t = v is DateTime ? ESDataTypes.DB_DATETIME : v is int ? ESDataTypes.DB_INT : ESDataTypes.DB_STRING;
                pars.SetValue(-1, (string)nameValues[i], v, t);
            }
            return pars;
        }

        private IESRecordset _Query(string sql, cESParams pars)
        {
            if (m_oDba == null)
                throw new Exception(ErrDesc);
            lock (s_oDbLock)
                return m_oDba.ExecQuery(sql, pars);
        }

        private void _Exec(string sql, cESParams pars)
        {
            if (m_oDba == null)
                throw new Exception(ErrDesc);
            lock (s_oDbLock)
                m_oDba.ExecSql(ref sql, pars);
        }
    }
}
