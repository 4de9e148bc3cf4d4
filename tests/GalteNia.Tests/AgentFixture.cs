using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using CLDBCommon;
using ES2_Im_Server;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace GalteNia.Tests
{
    /// <summary>
    /// One cMsgAgent in this process, as MyService starts it: Server.ini and MbOpenInterfaceInfo.config
    /// beside the tests point it at a free port, the local database and a listener on 127.0.0.1
    /// that stands in for the WeChat/DingTalk open interface.
    /// </summary>
    public class AgentFixture : IDisposable
    {
        public static readonly string DbName = "ESSystem";
        public const int WxAppId = 7;
        public int ImPort = FreePort();
        public int HttpPort = FreePort();
        public List<string[]> Posts = new List<string[]>();
        public string Answer = "";
        public IDBAccessor Dba;
        HttpListener m_oHttp;
        public cMsgAgent m_oAgent;

        public AgentFixture()
        {
            string dir = AppDomain.CurrentDomain.BaseDirectory;
            Dba = CreateSchema();
            Exec("insert into ES_WxDDApp (AppId) values (?)", WxAppId);

            m_oHttp = new HttpListener();
            m_oHttp.Prefixes.Add("http://127.0.0.1:" + HttpPort + "/");
            m_oHttp.Start();
            new Thread(Serve) { IsBackground = true }.Start();

            File.WriteAllText(Path.Combine(dir, "Server.ini"), WriteIni(ImPort, false));
            File.WriteAllText(Path.Combine(dir, "MbOpenInterfaceInfo.config"),
                "<config name=\"MbOpenInterfaceInfo\"><Modes Url=\"http://127.0.0.1:" + HttpPort + "\">" +
                "<Ling webServiceMode=\"1\" UseWorkItemSubmited=\"true\" UseReminder=\"true\"/></Modes></config>");
            // Started on a thread of its own, as the service starts it: the data layer gives each
            // thread its own connection, so the agent's and these tests' queries do not share one.
            Thread t = new Thread(() => m_oAgent = new cMsgAgent());
            t.Start();
            t.Join();
        }

        public static string WriteIni(int imPort, bool fwDisabled)
        {
            return "[Database]\ndb=" + DbName + "\n[Test]\nimPort=" + imPort + "\n[System]\nFWInterval=1\nFWDisabled=" + (fwDisabled ? 1 : 0) + "\n";
        }

        public static IDBAccessor CreateSchema()
        {
            IDBAccessor dba = DBHelper.CreateDba(new CESTypeConnState() { db = DbName });
            Assert.True(dba != null, "no database " + DbName + " on " + DBSettings.Server);
            foreach (string stmt in File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GalteNia.sql")).Split(';'))
            {
                string sql = stmt.Trim();
                if (sql.Contains("CREATE")) dba.ExecSql(ref sql);
            }
            foreach (string t in new[] { "ES_ImUser", "ES_ImQ", "ES_FW", "ES_WxDDApp" })
            {
                string sql = "delete from " + t;
                dba.ExecSql(ref sql);
            }
            return dba;
        }

        void Serve()
        {
            while (m_oHttp.IsListening)
            {
                HttpListenerContext ctx;
                try { ctx = m_oHttp.GetContext(); } catch { return; }
                string body = new StreamReader(ctx.Request.InputStream, Encoding.UTF8).ReadToEnd();
                lock (Posts) Posts.Add(new[] { ctx.Request.HttpMethod + " " + ctx.Request.Url.AbsolutePath, ctx.Request.ContentType, body });
                byte[] b = Encoding.UTF8.GetBytes(Answer);
                ctx.Response.OutputStream.Write(b, 0, b.Length);
                ctx.Response.Close();
            }
        }

        public void Exec(string sql, params object[] values)
        {
            cESParams pars = new cESParams();
            foreach (object v in values)
                pars.SetValue(-1, "", v, v is int ? ESDataTypes.DB_INT : ESDataTypes.DB_STRING);
            lock (Dba) Dba.ExecSql(ref sql, pars);
        }

        public string Scalar(string sql, params object[] values)
        {
            cESParams pars = new cESParams();
            foreach (object v in values)
                pars.SetValue(-1, "", v, v is int ? ESDataTypes.DB_INT : ESDataTypes.DB_STRING);
            lock (Dba)
            {
                IESRecordset rs = Dba.ExecQuery(sql, pars);
                return rs.eof ? null : rs.get_fieldsText(0);
            }
        }

        /// <summary>Polls until f gives a value other than null, or 5 s pass.</summary>
        public static T Wait<T>(Func<T> f) where T : class
        {
            for (int i = 0; i < 50; i++)
            {
                T v = f();
                if (v != null) return v;
                Thread.Sleep(100);
            }
            return null;
        }

        public static int FreePort()
        {
            TcpListener l = new TcpListener(IPAddress.Loopback, 0);
            l.Start();
            int port = ((IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();
            return port;
        }

        public void Dispose()
        {
            m_oAgent.Dispose();
            m_oHttp.Close();
        }
    }

    [CollectionDefinition("agent")]
    public class AgentCollection : ICollectionFixture<AgentFixture> { }

    /// <summary>A TCP client of the IM server on 127.0.0.1, speaking #PACK$...$PACK# frames.</summary>
    public class ImClient : IDisposable
    {
        TcpClient m_oTcp;
        string m_sBuf = "";

        public ImClient(int port)
        {
            m_oTcp = new TcpClient("127.0.0.1", port);
            m_oTcp.ReceiveTimeout = 5000;
        }

        public static string Frame(CESEnum_IMesop op, string uid, string db, string body = "", string toJid = "", bool isIm = true, string stopSesIds = "", CESEnum_ImQSourceType st = CESEnum_ImQSourceType.imMsg)
        {
            cMsgInfoNew mi = new cMsgInfoNew();
            mi.UserInfo = new UserInfo("ses" + uid, uid, "srv", db, "", 0, "login" + uid, "User " + uid, isIm) { ToJid = toJid };
            mi.MsgInfo.ESop = op;
            mi.MsgInfo.SourceType = st;
            mi.MsgInfo.Body = body;
            mi.MsgInfo.StopSesIds = stopSesIds;
            return mi.ToXml();
        }

        public void Send(string raw)
        {
            byte[] b = Encoding.UTF8.GetBytes(raw);
            m_oTcp.GetStream().Write(b, 0, b.Length);
        }

        public void Send(byte[] b, int offset, int count)
        {
            m_oTcp.GetStream().Write(b, offset, count);
        }

        /// <summary>Logs in and waits for imLoginSucc.</summary>
        public ImClient Login(string uid, string db, bool isIm = true)
        {
            Send(Frame(CESEnum_IMesop.esopLogin, uid, db, isIm: isIm));
            Assert.NotNull(Expect(m => m.MsgInfo.SourceType == CESEnum_ImQSourceType.imLoginSucc));
            return this;
        }

        /// <summary>Reads frames until one matches; null when none came within 5 s.</summary>
        public cMsgInfoNew Expect(Func<cMsgInfoNew, bool> match)
        {
            DateTime end = DateTime.Now.AddSeconds(5);
            byte[] b = new byte[65536];
            while (DateTime.Now < end)
            {
                int s = m_sBuf.IndexOf(cMsgInfoNew.cstPackHead), e = m_sBuf.IndexOf(cMsgInfoNew.cstPackTail);
                if (s >= 0 && e > s)
                {
                    cMsgInfoNew mi = new cMsgInfoNew();
                    mi.FromXml(m_sBuf.Substring(s, e + cMsgInfoNew.cstPackTail.Length - s));
                    m_sBuf = m_sBuf.Substring(e + cMsgInfoNew.cstPackTail.Length);
                    if (match(mi)) return mi;
                    continue;
                }
                int n;
                try { n = m_oTcp.GetStream().Read(b, 0, b.Length); } catch (IOException) { return null; }
                if (n == 0) return null;
                m_sBuf += Encoding.UTF8.GetString(b, 0, n);
            }
            return null;
        }

        /// <summary>True when the server closed the connection within 5 s.</summary>
        public bool Closed()
        {
            try
            {
                byte[] b = new byte[65536];
                while (m_oTcp.GetStream().Read(b, 0, b.Length) > 0) { }
                return true;
            }
            catch (IOException) { return false; }
        }

        public void Dispose()
        {
            m_oTcp.Close();
        }
    }
}
