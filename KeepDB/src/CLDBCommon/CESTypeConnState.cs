using System;

namespace CLDBCommon
{
    /// <summary>
    /// Where the database is and who may use it. Each setting comes from an environment variable and
    /// defaults to a local server: ES_DB_SERVER (127.0.0.1), ES_DB_PORT (3306), ES_DB_USER (es),
    /// ES_DB_PASSWORD (es).
    /// </summary>
    public static class DBSettings
    {
        public static string Server { get { return _Env("ES_DB_SERVER", "127.0.0.1"); } }
        public static int Port { get { return int.Parse(_Env("ES_DB_PORT", "3306")); } }
        public static string User { get { return _Env("ES_DB_USER", "es"); } }
        public static string Password { get { return _Env("ES_DB_PASSWORD", "es"); } }

        private static string _Env(string name, string dft)
        {
            string v = Environment.GetEnvironmentVariable(name);
            return string.IsNullOrEmpty(v) ? dft : v;
        }
    }

    /// <summary>
    /// The signed-in user's session.
    /// </summary>
    public struct CESTypeLoginInfo
    {
        public string sesId;
        public int userId;
        public string userLogin;
        public string userName;
        public int agentId;
        public string agentLogin;
        public string agentName;
        public bool workAsAgent;
        public int appNo;
        public int appId;
        public string appName;
        public int loginType;
        /// <summary>The licence level; without a licence it stays 0, the lowest.</summary>
        public int feature;
        public bool loginOk;
        public string workDir;
        public string chargeDeptId;
        public bool isAdmin;
        public bool isDeptAdmin;
        public string authToken;
    }

    /// <summary>
    /// The client computer the session runs on.
    /// </summary>
    public struct CESTypeClientInfo
    {
        public string computerName;
        public string ip;
        public string version;
        public string caxAvailable;
    }

    /// <summary>
    /// A connection: the application database, the database server and the session on it. A value
    /// type: a copy changed (e.g. its db) leaves the original as it was. Database server settings
    /// left empty are those of DBSettings.
    /// </summary>
    public struct CESTypeConnState
    {
        /// <summary>The ES server the client logged in to.</summary>
        public string server;
        public int port;
        public string token;
        public bool isLocal;
        public bool isWeb;
        public string db;
        public DBMSTypes dbmsType;
        public int dbMajorVersion;
        public string dbServer;
        public int dbPort;
        public string dbUser;
        public string dbPwd;
        public CESTypeLoginInfo loginInfo;
        public CESTypeClientInfo clientInfo;
        public string proxyInfo;

        public string getProxyInfo()
        {
            return proxyInfo;
        }
    }
}
