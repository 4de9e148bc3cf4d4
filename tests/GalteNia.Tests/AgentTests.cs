using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net.Sockets;
using System.Reflection;
using System.Text;
using System.Threading;
using ES2_Im_Server;
using Xunit;

namespace GalteNia.Tests
{
    [Collection("agent")]
    public class AgentTests
    {
        readonly AgentFixture f;
        public AgentTests(AgentFixture fixture) { f = fixture; }

        static bool Is(cMsgInfoNew m, CESEnum_ImQSourceType st) { return m.MsgInfo.SourceType == st; }

        // A frame alone, and two frames in one write, each get their answer.
        [Fact]
        public void Frames_AloneAndBackToBack_AreEachDispatched()
        {
            using (ImClient a = new ImClient(f.ImPort).Login("1", "g2"))
            using (ImClient b = new ImClient(f.ImPort))
            {
                b.Send(ImClient.Frame(CESEnum_IMesop.esopLogin, "2", "g2") + ImClient.Frame(CESEnum_IMesop.esopImMsg, "2", "g2", "hi", "1"));
                Assert.NotNull(b.Expect(m => Is(m, CESEnum_ImQSourceType.imLoginSucc)));
                cMsgInfoNew got = a.Expect(m => Is(m, CESEnum_ImQSourceType.imMsg));
                Assert.Equal("hi", got.MsgInfo.Body);
                Assert.Equal("2", got.MsgInfo.SourceId);
                Assert.Equal("User 2", got.MsgInfo.FromDisp);
            }
        }

        // A character whose bytes come in two reads arrives whole.
        [Fact]
        public void Frame_SplitInsideACharacter_KeepsTheCharacter()
        {
            using (ImClient a = new ImClient(f.ImPort).Login("1", "g2s"))
            using (ImClient b = new ImClient(f.ImPort).Login("2", "g2s"))
            {
                string frame = ImClient.Frame(CESEnum_IMesop.esopImMsg, "2", "g2s", "审批", "1");
                byte[] raw = Encoding.UTF8.GetBytes(frame);
                int cut = Encoding.UTF8.GetByteCount(frame.Substring(0, frame.IndexOf('审'))) + 1;
                b.Send(raw, 0, cut);
                Thread.Sleep(300);
                b.Send(raw, cut, raw.Length - cut);
                Assert.Equal("审批", a.Expect(m => Is(m, CESEnum_ImQSourceType.imMsg)).MsgInfo.Body);
            }
        }

        // A client that goes away is taken off the online table and the others hear of it.
        [Fact]
        public void Disconnect_QueuesSessionEnd()
        {
            using (ImClient a = new ImClient(f.ImPort).Login("1", "g2d"))
            {
                ImClient b = new ImClient(f.ImPort).Login("2", "g2d");
                b.Dispose();
                cMsgInfoNew got = a.Expect(m => Is(m, CESEnum_ImQSourceType.imDisconnect));
                Assert.Equal("2", got.MsgInfo.SourceId);
                Assert.Null(f.Scalar("select Uid from ES_ImUser where Db = ? and Uid = ?", "g2d", "2"));
            }
        }

        // Clients that go away leave no open sockets behind in the server. The test holds the server's
        // sockets, so that no collection closes those only dropped.
        [Fact]
        public void Disconnect_ClosesTheServerSocket()
        {
            object sockets = typeof(cMsgAgent).GetField("m_oSocket", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(f.m_oAgent);
            var dict = (Dictionary<string, Socket>)typeof(cSocket).GetField("dict", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(sockets);
            Func<int> fds = () => Directory.GetFileSystemEntries("/proc/self/fd").Length;
            int before = fds();
            List<ImClient> clients = new List<ImClient>();
            for (int i = 0; i < 5; i++)
                clients.Add(new ImClient(f.ImPort));
            List<Socket> held = null;
            Assert.NotNull(AgentFixture.Wait(() => { lock (dict) held = dict.Values.Where(s => s != null).ToList(); return held.Count >= 5 ? "" : null; }));
            clients.ForEach(c => c.Dispose());
            Thread.Sleep(1000);
            Assert.True(fds() < before + 3, "open descriptors: " + before + " before, " + fds() + " after");
            GC.KeepAlive(held);
        }

        // Login: the session is stored, the newcomer gets the online list, the others hear of it,
        // and a second IM login of the same user is refused.
        [Fact]
        public void Login_StoresSession_ListsOnline_RefusesSecondImLogin()
        {
            using (ImClient a = new ImClient(f.ImPort).Login("1", "g3l"))
            using (ImClient b = new ImClient(f.ImPort).Login("2", "g3l"))
            using (ImClient c = new ImClient(f.ImPort))
            {
                Assert.Contains("\"Uid\":\"1\"", b.Expect(m => Is(m, CESEnum_ImQSourceType.onlineUsers)).MsgInfo.Body);
                Assert.Equal("2", a.Expect(m => Is(m, CESEnum_ImQSourceType.afterImLogin)).MsgInfo.SourceId);
                Assert.Equal("ses2", f.Scalar("select SessionId from ES_ImUser where Db = ? and Uid = ?", "g3l", "2"));

                c.Send(ImClient.Frame(CESEnum_IMesop.esopLogin, "1", "g3l"));
                Assert.NotNull(c.Expect(m => Is(m, CESEnum_ImQSourceType.imAlreadyLogin)));
            }
        }

        // Logout: the row goes, the others hear afterImLogout.
        [Fact]
        public void Logout_RemovesSession_NotifiesOthers()
        {
            using (ImClient a = new ImClient(f.ImPort).Login("1", "g3o"))
            using (ImClient b = new ImClient(f.ImPort).Login("2", "g3o"))
            {
                b.Send(ImClient.Frame(CESEnum_IMesop.esopLogout, "2", "g3o"));
                Assert.Equal("2", a.Expect(m => Is(m, CESEnum_ImQSourceType.afterImLogout)).MsgInfo.SourceId);
                Assert.Null(f.Scalar("select Uid from ES_ImUser where Db = ? and Uid = ?", "g3o", "2"));
            }
        }

        // Work-item notice: the waiting queue entry goes to the user's client and is marked
        // sent; an entry for a user offline waits until that user logs in.
        [Fact]
        public void SubmitWi_SendsQueuedEntries_OfflineUserGetsThemAtLogin()
        {
            f.Exec("insert into ES_ImQ (UserId, TaskId, ImBody, SourceType, SourceId, Target, Db) values (?, ?, ?, ?, ?, ?, ?)",
                1, 42, "todo 42", (int)CESEnum_ImQSourceType.CESE_IST_TASK, "x", (int)CESEnum_ImQTarget.client, "g3w");
            f.Exec("insert into ES_ImQ (UserId, ImBody, SourceType, SourceId, Target, Db) values (?, ?, ?, ?, ?, ?)",
                3, "later", (int)CESEnum_ImQSourceType.wfBack, "9", (int)CESEnum_ImQTarget.client, "g3w");
            using (ImClient a = new ImClient(f.ImPort).Login("1", "g3w"))
            {
                cMsgInfoNew got = a.Expect(m => m.MsgInfo.Body == "todo 42");
                Assert.Equal("42", got.MsgInfo.SourceId);
                a.Send(ImClient.Frame(CESEnum_IMesop.esopSubmitWi, "1", "g3w", isIm: false));
                Assert.NotNull(AgentFixture.Wait(() => f.Scalar("select ImId from ES_ImQ where Db = ? and UserId = 1 and State = 1", "g3w")));
                Assert.Equal("0", f.Scalar("select State from ES_ImQ where Db = ? and UserId = 3", "g3w"));

                using (ImClient c = new ImClient(f.ImPort).Login("3", "g3w", false))
                {
                    Assert.Equal("9", c.Expect(m => m.MsgInfo.Body == "later").MsgInfo.SourceId);
                    Assert.NotNull(AgentFixture.Wait(() => f.Scalar("select ImId from ES_ImQ where Db = ? and UserId = 3 and State = 1", "g3w")));
                }
            }
        }

        // Session timeout: the listed session gets the message and is disconnected; others stay.
        [Fact]
        public void SessionTimeout_EndsListedSessionsOnly()
        {
            using (ImClient a = new ImClient(f.ImPort).Login("1", "g3t"))
            using (ImClient b = new ImClient(f.ImPort).Login("2", "g3t"))
            {
                a.Send(ImClient.Frame(CESEnum_IMesop.esopSessionTimeout, "1", "g3t", stopSesIds: "ses2"));
                Assert.NotNull(b.Expect(m => m.MsgInfo.ESop == CESEnum_IMesop.esopSessionTimeout));
                Assert.True(b.Closed());
                Assert.NotNull(AgentFixture.Wait(() => f.Scalar("select 1 from ES_ImUser where Db = ? having count(*) = 1", "g3t")));
                Assert.NotNull(a.Expect(m => Is(m, CESEnum_ImQSourceType.imDisconnect)));
            }
        }

        // Forwarding: a waiting notice goes to the clients of its database and is marked sent.
        [Fact]
        public void Fw_ForwardsWaitingNotices()
        {
            using (ImClient a = new ImClient(f.ImPort).Login("1", "g3f", false))
            {
                f.Exec("insert into ES_FW (DB, TodoWis, DoneWis, DeleteWis) values (?, ?, ?, ?)", "g3f", "11,12", "10", "");
                a.Send(ImClient.Frame(CESEnum_IMesop.esopFw, "1", "g3f", isIm: false));
                Assert.Contains("\"TodoWis\":\"11,12\"", a.Expect(m => m.MsgInfo.ESop == CESEnum_IMesop.esopFw).MsgInfo.Body);
                Assert.NotNull(AgentFixture.Wait(() => f.Scalar("select SendResult from ES_FW where DB = ? and SendState = 1", "g3f")));
            }
        }

        // An app-target entry is posted as JSON to the open interface; an empty answer is
        // success, any text is the error, an app not configured is refused without a post.
        [Fact]
        public void WxPush_PostsJson_ReadsSuccessFromAnswer()
        {
            using (ImClient a = new ImClient(f.ImPort).Login("1", "g4", false))
            {
                lock (f.Posts) f.Posts.Clear();
                f.Answer = "";
                f.Exec("insert into ES_ImQ (UserId, AppId, ImBody, SourceType, SourceId, UserLogin, Target, Db) values (?, ?, ?, ?, ?, ?, ?, ?)",
                    5, AgentFixture.WxAppId, "审批 7", (int)CESEnum_ImQSourceType.wfTodo, "7", "u5", (int)CESEnum_ImQTarget.app, "g4");
                a.Send(ImClient.Frame(CESEnum_IMesop.esopSubmitWi, "1", "g4", isIm: false));
                Assert.NotNull(AgentFixture.Wait(() => f.Scalar("select ImId from ES_ImQ where Db = ? and State = 1", "g4")));
                lock (f.Posts)
                {
                    Assert.Single(f.Posts);
                    Assert.Equal("POST /api/mbopeninterface/submitwi", f.Posts[0][0]);
                    Assert.Equal("application/json", f.Posts[0][1]);
                    Assert.Contains("\"ImBody\":\"审批 7\"", f.Posts[0][2]);
                    Assert.Contains("\"UserLogin\":\"u5\"", f.Posts[0][2]);
                }

                f.Answer = "no such user";
                f.Exec("insert into ES_ImQ (UserId, AppId, ImBody, SourceType, Target, Db) values (?, ?, ?, ?, ?, ?)",
                    6, AgentFixture.WxAppId, "r", (int)CESEnum_ImQSourceType.smartRmd, (int)CESEnum_ImQTarget.app, "g4");
                f.Exec("insert into ES_ImQ (UserId, AppId, ImBody, SourceType, Target, Db) values (?, ?, ?, ?, ?, ?)",
                    8, 99, "r", (int)CESEnum_ImQSourceType.wfTodo, (int)CESEnum_ImQTarget.app, "g4");
                a.Send(ImClient.Frame(CESEnum_IMesop.esopRuleMessageApply, "1", "g4", isIm: false));
                Assert.Equal("no such user", AgentFixture.Wait(() => f.Scalar("select ErrDesc from ES_ImQ where Db = ? and UserId = 6 and State = 2", "g4")));
                Assert.NotNull(AgentFixture.Wait(() => f.Scalar("select ImId from ES_ImQ where Db = ? and UserId = 8 and State = 2", "g4")));
                lock (f.Posts)
                {
                    Assert.Equal(2, f.Posts.Count);
                    Assert.Equal("POST /api/mbopeninterface/SendReminder", f.Posts[1][0]);
                }
            }
        }

        // The open interface's address is the last valid Modes element's; a later one without
        // Ling is skipped.
        [Fact]
        public void MbOpenInterfaceConfig_SkippedModes_KeepsTheValidUrl()
        {
            string file = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "MbOpenInterfaceInfo.config"), kept = File.ReadAllText(file);
            string url = "", err = "";
            bool wi = false, rmd = false;
            try
            {
                File.WriteAllText(file, "<config name=\"MbOpenInterfaceInfo\"><Modes Url=\"http://127.0.0.1:1\"><Ling webServiceMode=\"1\"/></Modes><Modes Url=\"http://127.0.0.1:2\"/></config>");
                modXml.GetMbOpeninterfaceInfo(ref url, ref wi, ref rmd, ref err);
            }
            finally { File.WriteAllText(file, kept); }
            Assert.Equal("http://127.0.0.1:1", url);
            Assert.Equal("", err);
        }
    }
}
