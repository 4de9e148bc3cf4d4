using System;
using System.Collections.Generic;
using System.Threading;
using ES2_Im_Server;
using Newtonsoft.Json;

/// <summary>
/// The IM server's agent: reads Server.ini, joins the database and the mobile open interface,
/// listens for clients on [Test] imPort and dispatches the queued messages by their op; every
/// FWInterval seconds (unless FWDisabled) it forwards the waiting work-item notices.
/// </summary>
public class cMsgAgent
{
    public const string cstIniFile = "Server.ini";

    cSocket m_oSocket;
    ServerIni m_oIni;
    int m_iImPort;
    volatile bool m_bStop;

    public cMsgAgent()
    {
        m_oIni = new ServerIni();
        m_oIni.Read(cstIniFile);
        Global.g_DBAgent.Init(m_oIni);
        modWebService.Init();

        m_iImPort = int.Parse(m_oIni.imPort);
        CreateSocketListen();

        Thread oThreadDealMsg = new Thread(DealRecMsg);
        oThreadDealMsg.IsBackground = true;
        oThreadDealMsg.Start();

        if (!m_oIni.fwDisabled)
        {
            Thread oThreadFW = new Thread(DealFW);
            oThreadFW.IsBackground = true;
            oThreadFW.Start();
        }
        modLogFile.WriteLog_("消息服务已启动,端口:" + m_iImPort);
    }

    public void Dispose()
    {
        m_bStop = true;
        if (m_oSocket != null)
            m_oSocket.Dispose();
    }

    void CreateSocketListen()
    {
        m_oSocket = new cSocket();
        m_oSocket.Init(m_iImPort);
    }

    //从消息队列中取出客户端发来的消息并处理
    void DealRecMsg()
    {
        while (!m_bStop)
        {
            if (modMQ.Count() == 0)
            {
                Thread.Sleep(100);
                continue;
            }

            cMsgInfoNew mi = modMQ.Dequeue();
            try
            {
                DealMsg(mi);
            }
            catch (Exception e)
            {
                modLogFile.WriteLog_("处理消息失败(" + mi.MsgInfo.ESop + "):" + e.Message);
            }
        }
    }

    void DealMsg(cMsgInfoNew mi)
    {
        switch (mi.MsgInfo.ESop)
        {
            case CESEnum_IMesop.esopLogin:
                _DealMsg_Login(mi);
                break;
            case CESEnum_IMesop.esopLogout:
                _DealMsg_Logout(mi);
                break;
            case CESEnum_IMesop.esopSesTerminate:
                // A client ended the sessions it names (系统管理 → 中断); else a connection ended.
                if (string.IsNullOrEmpty(mi.MsgInfo.StopSesIds))
                    _Notify(mi.UserInfo, CESEnum_ImQSourceType.imDisconnect);
                else
                    _DealMsg_Terminate(mi);
                break;
            case CESEnum_IMesop.esopSubmitWi:
            case CESEnum_IMesop.esopDelWi:
            case CESEnum_IMesop.esopUntreadWi:
                // The application's other clients hear of a submitted, deleted or returned work item.
                foreach (UserInfo u in Global.g_DBAgent.GetOnline(mi.UserInfo.Db, null))
                    if (u.Addr() != mi.UserInfo.Addr())
                        _Send(u, _NewMsg(mi.MsgInfo.ESop, mi.MsgInfo.SourceType, mi.UserInfo, mi.MsgInfo.Body));
                _DealMsg_ImQ(mi.UserInfo.Db);
                break;
            case CESEnum_IMesop.esopSchChange:
            case CESEnum_IMesop.esopRuleMessageApply:
                _DealMsg_ImQ(mi.UserInfo.Db);
                break;
            case CESEnum_IMesop.esopServiceStop:
                foreach (UserInfo u in Global.g_DBAgent.GetOnline(mi.UserInfo.Db, null))
                    _Send(u, mi);
                break;
            case CESEnum_IMesop.esopSessionTimeout:
            case CESEnum_IMesop.esopTerminateIP:
                _DealMsg_Terminate(mi);
                break;
            case CESEnum_IMesop.esopImMsg:
                _DealMsg_ImMsg(mi);
                break;
            case CESEnum_IMesop.esopFw:
                _DealFW();
                break;
            default:
                break;
        }
    }

    void _Send(UserInfo to, cMsgInfoNew mi)
    {
        m_oSocket.SendMsg2Client(to.Addr(), mi.ToXml());
    }

    cMsgInfoNew _NewMsg(CESEnum_IMesop op, CESEnum_ImQSourceType sourceType, UserInfo from, string body)
    {
        cMsgInfoNew mi = new cMsgInfoNew();
        mi.MsgInfo.ESop = op;
        mi.MsgInfo.SourceType = sourceType;
        mi.MsgInfo.SourceId = from.Uid;
        mi.MsgInfo.FromDisp = from.UserName;
        mi.MsgInfo.Body = body;
        return mi;
    }

    /// <summary>
    /// Tells the other IM users of the same database that this user came or went.
    /// </summary>
    void _Notify(UserInfo user, CESEnum_ImQSourceType sourceType)
    {
        if (user == null || !user.IsIm) return;
        cMsgInfoNew mi = _NewMsg(CESEnum_IMesop.esopImMsg, sourceType, user, user.UserName);
        foreach (UserInfo u in Global.g_DBAgent.GetOnline(user.Db, null))
        {
            if (u.IsIm && u.Addr() != user.Addr())
                _Send(u, mi);
        }
    }

    /// <summary>
    /// Registers the session under the client's address. An IM user already online elsewhere is
    /// refused with imAlreadyLogin; otherwise the client gets imLoginSucc, an IM client also the
    /// list of online IM users, the others afterImLogin, and its waiting messages are sent.
    /// </summary>
    void _DealMsg_Login(cMsgInfoNew mi)
    {
        UserInfo user = mi.UserInfo;
        List<UserInfo> online = Global.g_DBAgent.GetOnline(user.Db, null);
        if (user.IsIm && online.Exists(u => u.IsIm && u.UserKey() == user.UserKey() && u.Addr() != user.Addr()))
        {
            _Send(user, _NewMsg(CESEnum_IMesop.esopLogin, CESEnum_ImQSourceType.imAlreadyLogin, user, ""));
            return;
        }

        Global.g_DBAgent.SaveUserInfo(user);
        _Send(user, _NewMsg(CESEnum_IMesop.esopLogin, CESEnum_ImQSourceType.imLoginSucc, user, user.Jid()));
        if (user.IsIm)
        {
            var users = online.FindAll(u => u.IsIm && u.Addr() != user.Addr())
                .ConvertAll(u => new { u.Uid, u.UserLogin, u.UserName });
            _Send(user, _NewMsg(CESEnum_IMesop.esopLogin, CESEnum_ImQSourceType.onlineUsers, user, JsonConvert.SerializeObject(users)));
            _Notify(user, CESEnum_ImQSourceType.afterImLogin);
        }
        _DealMsg_ImQ(user.Db);
    }

    void _DealMsg_Logout(cMsgInfoNew mi)
    {
        UserInfo user = Global.g_DBAgent.GetOne(mi.UserInfo.ClientIp, mi.UserInfo.ClientPort);
        Global.g_DBAgent.DeleteUserInfo(mi.UserInfo.Addr());
        _Notify(user, CESEnum_ImQSourceType.afterImLogout);
    }

    /// <summary>
    /// Session timeout and ended sessions: the sessions listed in StopSesIds; terminate IP: every
    /// session from the IP in Body. Each gets the message, then its connection is closed.
    /// </summary>
    void _DealMsg_Terminate(cMsgInfoNew mi)
    {
        string sesIds = "," + mi.MsgInfo.StopSesIds + ",";
        foreach (UserInfo u in Global.g_DBAgent.GetOnline(mi.UserInfo.Db, null))
        {
            bool hit = mi.MsgInfo.ESop == CESEnum_IMesop.esopTerminateIP
                ? u.ClientIp == mi.MsgInfo.Body
                : sesIds.Contains("," + u.SessionId + ",");
            if (!hit) continue;
            _Send(u, mi);
            m_oSocket.RemoveSocketClient(u.Addr());
        }
    }

    /// <summary>
    /// An IM message (text, contact or file notice) goes to the online IM sessions of the user
    /// named in ToJid, marked with the sender.
    /// </summary>
    void _DealMsg_ImMsg(cMsgInfoNew mi)
    {
        UserInfo from = Global.g_DBAgent.GetOne(mi.UserInfo.ClientIp, mi.UserInfo.ClientPort) ?? mi.UserInfo;
        cMsgInfoNew fwd = _NewMsg(CESEnum_IMesop.esopImMsg, mi.MsgInfo.SourceType, from, mi.MsgInfo.Body);
        foreach (UserInfo u in Global.g_DBAgent.GetOnline(from.Db, mi.UserInfo.ToJid))
        {
            if (u.IsIm)
                _Send(u, fwd);
        }
    }

    /// <summary>
    /// Sends the database's waiting queue entries: to the user's online clients (target client or
    /// all) and to the mobile open interface (target app or all). A client-only entry whose user
    /// is offline waits for the user's next login; the others are marked succ or err.
    /// </summary>
    void _DealMsg_ImQ(string db)
    {
        foreach (cImq imq in Global.g_DBAgent.GetImQ(db))
        {
            string err = "";
            bool bSent = false;
            if (imq.Target != CESEnum_ImQTarget.app)
            {
                foreach (UserInfo u in Global.g_DBAgent.GetOnline(imq.Db, imq.UserId.ToString()))
                {
                    m_oSocket.SendMsg2Client(u.Addr(), imq.ToMsgInfo());
                    bSent = true;
                }
                if (!bSent && imq.Target == CESEnum_ImQTarget.client)
                    continue;
            }
            if (imq.Target != CESEnum_ImQTarget.client)
            {
                bSent = modWebService.SendMsg2Wx(imq, ref err) || bSent;
            }
            Global.g_DBAgent.SetImQState(imq.ImId, bSent ? CESEnum_ImQSendState.succ : CESEnum_ImQSendState.err, bSent ? "" : err);
        }
    }

    void DealFW()
    {
        while (!m_bStop)
        {
            try
            {
                _DealFW();
            }
            catch (Exception e)
            {
                modLogFile.WriteLog_("转发通知失败:" + e.Message);
            }
            for (int i = 0; i < m_oIni.fwInterval * 10 && !m_bStop; i++)
                Thread.Sleep(100);
        }
    }

    /// <summary>
    /// Forwards each waiting notice (work items to do, done, deleted) to the online clients of
    /// its database; the notice is marked Succ with the number of clients reached.
    /// </summary>
    void _DealFW()
    {
        foreach (FW fw in Global.g_DBAgent.GetFW())
        {
            UserInfo server = new UserInfo();
            cMsgInfoNew mi = _NewMsg(CESEnum_IMesop.esopFw, CESEnum_ImQSourceType.wfTodo, server,
                JsonConvert.SerializeObject(new { fw.NotifyId, fw.TodoWis, fw.DoneWis, fw.DeleteWis }));
            int n = 0;
            foreach (UserInfo u in Global.g_DBAgent.GetOnline(fw.DB, null))
            {
                _Send(u, mi);
                n++;
            }
            fw.SendState = CESEnum_FWSendState.Succ;
            fw.SendResult = n.ToString();
            Global.g_DBAgent.SetFWState(fw);
        }
    }
}
