using System;
using System.Diagnostics;
using System.IO;
using System.Net.Sockets;
using System.Reflection;
using System.Text;
using System.Threading;
using CLDBCommon;
using Xunit;

// ESSyncServer's tests on the ES database (KeepDB/db/start-db.sh must have run; ES_DB_* as there).
// The service runs as a user starts it: its exe under mono-service, in a folder of its own.
public class SyncServiceTests
{
    const int Port = 16611;
    const string LockFile = "/tmp/ES_Sync_Server.exe.lock";

    static IESRecordset Sql(string sql)
    {
        var dba = new cDBAccessor(new CESTypeConnState() { db = DBHelper.SystemDb }, DBHelper.SystemDb);
        dba.Open();
        try { return dba.ExecQuery(sql); }
        finally { dba.Close(); }
    }

    // This server shares data (or not) on Port; database ESApp is shared, sub server 1 registered.
    static void Reset(int useSync)
    {
        Sql("delete from es_sync_server; delete from es_sync_db; delete from es_sync_subserver; delete from es_sync_sche; delete from es_sync_log;" +
            $"insert into es_sync_server values ('{Environment.MachineName}', {useSync}, {Port});" +
            "insert into es_sync_db values ('ESApp', 'dist1', '127.0.0.1', 445, 'shareuser', 'sharepwd', '/share/es');" +
            "insert into es_sync_subserver (SubServerNo, SubServerName, Db) values (1, 'sub1', 'ESApp')");
    }

    static Process Start(out string dir)
    {
        Assert.False(File.Exists(LockFile), "a service is already running: " + LockFile);
        dir = Path.Combine(Path.GetTempPath(), "essync-" + Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(dir);
        foreach (string f in Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory))
            File.Copy(f, Path.Combine(dir, Path.GetFileName(f)));
        return Process.Start(new ProcessStartInfo("mono-service", $"--no-daemon -d:{dir} {dir}/ES_Sync_Server.exe") { UseShellExecute = false });
    }

    static string WaitLog(string dir, string text, int seconds)
    {
        string log = "";
        for (int i = 0; i < seconds * 10; i++)
        {
            string file = Path.Combine(dir, "service.log");
            if (File.Exists(file))
            {
                using (var r = new StreamReader(new FileStream(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)))
                    log = r.ReadToEnd();
                if (log.Contains(text)) return log;
            }
            Thread.Sleep(100);
        }
        throw new Exception($"'{text}' not in service.log:\n{log}");
    }

    static void Sigterm(Process host)
    {
        if (!host.HasExited) Process.Start("kill", "-TERM " + host.Id).WaitForExit();
        Assert.True(host.WaitForExit(20000));
    }

    [Fact]
    public void StartsAndStopsUnderMonoService_WritingServiceLog()
    {
        Reset(1);
        Process host = Start(out string dir);
        try
        {
            WaitLog(dir, "啟動 Sync Server 完成", 30);
            using (var c = new TcpClient("127.0.0.1", Port)) Assert.True(c.Connected);
        }
        finally { Sigterm(host); }
        WaitLog(dir, "停止 Sync Server 完成", 1);
        Assert.False(File.Exists(LockFile));
    }

    [Fact]
    public void SharingOff_TheServiceStopsItselfAtStart()
    {
        Reset(0);
        Process host = Start(out string dir);
        try
        {
            string log = WaitLog(dir, "停止 Sync Server 完成", 30);
            Assert.Contains("当前服务器未启用数据共享，退出服务！", log);
            Assert.DoesNotContain("啟動 Sync Server 完成", log);
        }
        finally { Sigterm(host); }
    }

    // SyncMsg's XML names are hidden (blank): a request over TCP is framed and queued, but
    // SyncMsg.FromXml cannot read it, so it is logged and dropped there, unanswered.
    [Fact]
    public void RegistRequestOverTcp_StopsAtSyncMsgFromXml()
    {
        Reset(1);
        Process host = Start(out string dir);
        try
        {
            WaitLog(dir, "啟動 Sync Server 完成", 30);
            using (var c = new TcpClient("127.0.0.1", Port))
            {
                byte[] frame = Encoding.UTF8.GetBytes("#PACK$<m op=\"1\" db=\"ESApp\" name=\"sub2\"/>$PACK#");
                c.GetStream().Write(frame, 0, frame.Length);
                WaitLog(dir, "MQ.Enqueue error", 10);
            }
        }
        finally { Sigterm(host); }
        Assert.Equal("0", Sql("select count(*) from es_sync_subserver where SubServerName = 'sub2'").get_fieldsText(0));
    }

    // The requests SyncMsg had carried: cMsgAgent registers the sub server and reads the
    // distribution server of its database (or renames a sub server); the reply is where the hidden
    // names stop it.
    [Fact]
    public void Messages_ReachESSyncOnTheDatabase_ThenToXmlFails()
    {
        Reset(1);
        Sql($"update es_sync_server set ListenPort = {Port + 1}");
        var agent = new cMsgAgent();
        MethodInfo regist = typeof(cMsgAgent).GetMethod("_DealSendMsg_Regist", BindingFlags.NonPublic | BindingFlags.Instance);

        var m = new SyncMsg() { Op = CESEnum_Syncop.esopRegist, Db = "ESApp", SubServerName = "sub2", ClientIp = "127.0.0.1", ClientPort = 1 };
        var e = Assert.Throws<TargetInvocationException>(() => regist.Invoke(agent, new object[] { m }));
        Assert.IsType<ArgumentException>(e.InnerException);
        Assert.Equal("1", Sql("select count(*) from es_sync_subserver where SubServerName = 'sub2' and Db = 'ESApp'").get_fieldsText(0));
        Assert.Equal("127.0.0.1", m.DistServer.DistServerIp);
        Assert.Equal("/share/es", m.DistServer.RootPath);
        Assert.Null(m.Err);

        // a database that shares nothing: no row, the reason in Err
        var n = new SyncMsg() { Op = CESEnum_Syncop.esopRegist, Db = "NoSuchDb", SubServerName = "sub3", ClientIp = "127.0.0.1", ClientPort = 1 };
        Assert.Throws<TargetInvocationException>(() => regist.Invoke(agent, new object[] { n }));
        Assert.Contains("NoSuchDb", n.Err);
        Assert.Equal("0", Sql("select count(*) from es_sync_subserver where SubServerName = 'sub3'").get_fieldsText(0));

        // the other request: a sub server's new name
        var c = new SyncMsg() { Op = CESEnum_Syncop.esopChangeServerName, SubServerNo = "1", SubServerName = "sub1b", ClientIp = "127.0.0.1", ClientPort = 1 };
        Assert.Throws<TargetInvocationException>(() => typeof(cMsgAgent).GetMethod("_DealSendMsg_ChangeServerName", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(agent, new object[] { c }));
        Assert.Equal("sub1b", Sql("select SubServerName from es_sync_subserver where SubServerNo = 1").get_fieldsText(0));
        agent.Dispose();
    }

    // The timers tick every 60 s: at the first tick the due schedule of sub server 1 runs and the
    // sync info is refreshed; at the second the schedule of the gone server 99 stops the service.
    [Fact]
    public void ScheduleRunsOnItsTimers_AndAGoneServerStopsTheService()
    {
        Reset(1);
        Sql("insert into es_sync_log (ScheId, SubServerNo, ExecTime) values (0, 1, '2026-01-01 00:00:00');" +
            "insert into es_sync_sche (ScheId, SubServerNo, IntervalMin, NextTime) values (1, 1, 60, null), (2, 99, 60, now() + interval 90 second)");
        Process host = Start(out string dir);
        try
        {
            Assert.True(host.WaitForExit(150000), "the service did not stop itself");
        }
        finally { Sigterm(host); }
        string log = WaitLog(dir, "停止 Sync Server 完成", 1);
        Assert.Contains("调度中的服务器不存在！", log);
        Assert.Contains("停止数据共享服务...", log);
        Assert.Equal("1", Sql("select count(*) from es_sync_log where ScheId = 1").get_fieldsText(0));
        Assert.Equal("1", Sql("select count(*) from es_sync_sche where ScheId = 1 and NextTime > LastTime").get_fieldsText(0));
        Assert.Equal("1", Sql("select count(*) from es_sync_subserver where SubServerNo = 1 and LastSyncTime is not null").get_fieldsText(0));
    }
}
