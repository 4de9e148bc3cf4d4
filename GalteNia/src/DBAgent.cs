using System;
using System.Collections.Generic;
using CLDBCommon;

namespace ES2_Im_Server.Agent
{
    /// <summary>
    /// The IM server's view of the ES database (tables in KeepDB/db/40-galtenia.sql): the online sessions
    /// (ES_ImUser, one row per client address), the message queue (ES_ImQ), the work-item notices to
    /// forward (ES_FW) and the apps that may push to WeChat/DingTalk (ES_WxDDApp). The socket threads
    /// and the agent's threads share one connection, so each call holds the lock.
    /// </summary>
    public class DBAgent
    {
        private IDBAccessor m_oDba;
        private readonly object m_oLock = new object();

        private const string cstUserCols = "SessionId, Uid, Server, Db, ClientIp, ClientPort, UserLogin, UserName, IsIm";

        /// <summary>
        /// Connects to the database Server.ini names ([Database] dbmsType, dbServer, db; [ServerInfo]
        /// dbPort, dbUid, dbPwd); a setting left out is that of DBSettings.
        /// </summary>
        public void Init(ServerIni ini)
        {
            CESTypeConnState st = new CESTypeConnState();
            st.dbmsType = ini.dbmsType;
            st.db = ini.db;
            if (!string.IsNullOrEmpty(ini.dbServer)) st.dbServer = ini.dbServer;
            if (ini.dbPort != 0) st.dbPort = ini.dbPort;
            if (!string.IsNullOrEmpty(ini.dbUid)) st.dbUser = ini.dbUid;
            if (!string.IsNullOrEmpty(ini.dbPwd)) st.dbPwd = ini.dbPwd;
            m_oDba = DBHelper.CreateDba(st);
            if (m_oDba == null)
            {
                throw new Exception("数据库连接失败:" + st.dbServer + ":" + st.dbPort + "/" + st.db);
            }
        }

        private static cESParams Pars(params object[] values)
        {
            cESParams pars = new cESParams();
            foreach (object v in values)
            {
                pars.SetValue(-1, "", v, v is int ? ESDataTypes.DB_INT : v is DateTime ? ESDataTypes.DB_DATETIME : ESDataTypes.DB_STRING, v == null);
            }
            return pars;
        }

        private void Exec(string sql, params object[] values)
        {
            lock (m_oLock)
            {
                m_oDba.ExecSql(ref sql, Pars(values));
            }
        }

        private List<T> Query<T>(Func<IESRecordset, T> read, string sql, params object[] values)
        {
            List<T> list = new List<T>();
            lock (m_oLock)
            {
                IESRecordset rs = m_oDba.ExecQuery(sql, Pars(values));
                while (!rs.eof)
                {
                    list.Add(read(rs));
                    rs.MoveNext();
                }
                rs.Close();
            }
            return list;
        }

        private static UserInfo ReadUser(IESRecordset rs)
        {
            return new UserInfo(rs.get_fieldsText("SessionId"), rs.get_fieldsText("Uid"), rs.get_fieldsText("Server"),
                rs.get_fieldsText("Db"), rs.get_fieldsText("ClientIp"), rs.get_fieldsInt("ClientPort"),
                rs.get_fieldsText("UserLogin"), rs.get_fieldsText("UserName"), rs.get_fieldsInt("IsIm") != 0);
        }

        /// <summary>The session connected from ip:port, or null.</summary>
        public UserInfo GetOne(string ip, int port)
        {
            List<UserInfo> l = Query(ReadUser, "select " + cstUserCols + " from ES_ImUser where ClientIp = ? and ClientPort = ?", ip, port);
            return l.Count > 0 ? l[0] : null;
        }

        /// <summary>Removes the session of a client key ("ip:port").</summary>
        public void DeleteUserInfo(string key)
        {
            string[] arr = key.Split(':');
            Exec("delete from ES_ImUser where ClientIp = ? and ClientPort = ?", arr[0], int.Parse(arr[1]));
        }

        /// <summary>Registers the session under its client address, replacing what stood there.</summary>
        public void SaveUserInfo(UserInfo u)
        {
            DeleteUserInfo(u.Addr());
            Exec("insert into ES_ImUser (" + cstUserCols + ") values (?, ?, ?, ?, ?, ?, ?, ?, ?)",
                u.SessionId, u.Uid, u.Server, u.Db, u.ClientIp, u.ClientPort, u.UserLogin, u.UserName, u.IsIm ? 1 : 0);
        }

        /// <summary>The online sessions of a database (all when db is empty), of one user when uid is given.</summary>
        public List<UserInfo> GetOnline(string db, string uid)
        {
            string sql = "select " + cstUserCols + " from ES_ImUser where (? = '' or Db = ?)";
            if (uid == null)
                return Query(ReadUser, sql + " order by ClientIp, ClientPort", db ?? "", db ?? "");
            return Query(ReadUser, sql + " and Uid = ? order by ClientIp, ClientPort", db ?? "", db ?? "", uid);
        }

        /// <summary>The ids of the apps allowed to push to WeChat/DingTalk.</summary>
        public List<int> GetWxDDApp()
        {
            return Query(rs => rs.get_fieldsInt("AppId"), "select AppId from ES_WxDDApp");
        }

        /// <summary>The database's queue entries not sent yet, oldest first.</summary>
        public List<cImq> GetImQ(string db)
        {
            return Query(rs => new cImq()
            {
                ImId = rs.get_fieldsInt("ImId"),
                CreTime = rs.get_fieldsDate("CreTime"),
                UserId = rs.get_fieldsInt("UserId"),
                TaskId = rs.get_fieldsInt("TaskId"),
                AppId = rs.get_fieldsInt("AppId"),
                ImBody = rs.get_fieldsText("ImBody"),
                SourceType = (CESEnum_ImQSourceType)rs.get_fieldsInt("SourceType"),
                SourceId = rs.get_fieldsText("SourceId"),
                UserName = rs.get_fieldsText("UserName"),
                UserLogin = rs.get_fieldsText("UserLogin"),
                State = (CESEnum_ImQSendState)rs.get_fieldsInt("State"),
                Target = (CESEnum_ImQTarget)rs.get_fieldsInt("Target"),
                FromDisp = rs.get_fieldsText("FromDisp"),
                Db = rs.get_fieldsText("Db"),
            }, "select ImId, CreTime, UserId, TaskId, AppId, ImBody, SourceType, SourceId, UserName, UserLogin, State, Target, FromDisp, Db"
              + " from ES_ImQ where State = ? and Db = ? order by ImId", (int)CESEnum_ImQSendState.notSend, db ?? "");
        }

        public void SetImQState(int imId, CESEnum_ImQSendState state, string errDesc)
        {
            Exec("update ES_ImQ set State = ?, SendTime = ?, ErrDesc = ? where ImId = ?", (int)state, DateTime.Now, errDesc ?? "", imId);
        }

        /// <summary>The notices waiting to be forwarded, oldest first.</summary>
        public List<FW> GetFW()
        {
            return Query(rs => new FW()
            {
                NotifyId = rs.get_fieldsInt("NotifyId"),
                DB = rs.get_fieldsText("DB"),
                TodoWis = rs.get_fieldsText("TodoWis"),
                DoneWis = rs.get_fieldsText("DoneWis"),
                DeleteWis = rs.get_fieldsText("DeleteWis"),
            }, "select NotifyId, DB, TodoWis, DoneWis, DeleteWis from ES_FW where SendState = ? order by NotifyId", (int)CESEnum_FWSendState.Wait);
        }

        public void SetFWState(FW fw)
        {
            Exec("update ES_FW set SendState = ?, SendTime = ?, SendResult = ? where NotifyId = ?", (int)fw.SendState, DateTime.Now, fw.SendResult ?? "", fw.NotifyId);
        }
    }
}
