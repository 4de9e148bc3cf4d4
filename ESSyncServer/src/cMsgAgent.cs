/*
 * Checks through ESSync whether sync is enabled and, if not, stops the Windows service; otherwise
 * it obtains a listen port, opens a cSocket on it and starts a background worker thread. The
 * worker polls modMQ, dispatches each SyncMsg by its Op to ESSync, writes the results or error
 * text into the message, and sends its XML back to the message's own address. The oESSync instance
 * is created by UseSync and shared by the constructor and the worker.
 */
using System;
using System.Linq;
using System.Threading;
using ESSync;
using System.ServiceProcess;

public class cMsgAgent
{
    cSocket m_oSocket;
    int m_iImPort;
    ESSync.ESSync oESSync;

    public cMsgAgent() 
    {
        // When sync is off or the check throws, the agent returns without creating a socket or
        // thread.
        if (!UseSync())
        {
            modLogFile.WriteLog_("当前服务器未启用数据共享，退出服务！");
            StopService();
            return;
        }
        GetListenPort();
        // If every retry fails, the object stays idle, with no listener and no worker.
        if (m_iImPort <= 0)
        {
            modLogFile.WriteLog_("本机内部服务故障，启动服务失败！");
            return;
        }
        CreateSocketListen();
        Thread oThreadDealMsg = new Thread(DealRecMsg);
        oThreadDealMsg.IsBackground = true;
        oThreadDealMsg.Start();
    }

    void StopService()
    {
        string serviceName = modService.cstServiceName;//服务名
        TimeSpan timeout;
        ServiceController scController = new ServiceController(serviceName);
        // A stop is only requested when the service is Running or StartPending; any other state
        // returns at once.
        if (!scController.Status.Equals(ServiceControllerStatus.Running))
        {
            if (!scController.Status.Equals(ServiceControllerStatus.StartPending))
            {
                return;
            }
        }
        
        // WaitForStatus throws if Stopped is not reached within these 30 seconds.
        timeout = System.TimeSpan.FromMilliseconds(30 * 1000);

        scController.Stop();
        scController.WaitForStatus(ServiceControllerStatus.Stopped, timeout);

    }

    void GetListenPort()
    {
        // Up to 30 attempts, 3 seconds apart, so about 90 seconds at most; after that m_iImPort
        // keeps its last value.
        for (int t = 0; t < 30; t++)
        {
            try
            {
                if (oESSync == null)
                    oESSync = new ESSync.ESSync();

                m_iImPort = oESSync.GetListenPort();
                if (m_iImPort <= 0)
                {
                    modLogFile.WriteLog_("获取的监听端口无效，正在重试...");
                    System.Threading.Thread.Sleep(3000); 
                    continue;
                }
                else
                {
                    break;
                }
            }
            catch (Exception e)
            {
                modLogFile.WriteLog_("获取监听端口失败！" + e.Message + "正在努力重试,次数：");
                // The instance is dropped so the next attempt builds a fresh one.
                oESSync = null;
                System.Threading.Thread.Sleep(3000); 
            }
        }        
    }

    bool UseSync()
    {
        // Any exception counts as sync disabled.
        bool bRes = false;
        try
        {
            if (oESSync == null)
                oESSync = new ESSync.ESSync();

            bRes = oESSync.UseSync();
        }
        catch (Exception e)
        {
            modLogFile.WriteLog_("共享是否已启用，发生异常！" + e.Message);
            bRes = false;
        }
        return bRes;
    }

    public void Dispose()
    {
        if (m_oSocket != null)
            m_oSocket.Dispose();
    }

    void CreateSocketListen()
    {
        m_oSocket = new cSocket();
        m_oSocket.Init(m_iImPort);
    }

    //把将要向客户端发送的数据放入消息队列中
    void DealRecMsg()
    {
        while (true)
        {
                // When the queue is empty it polls once per second.
                if (modMQ.Count() == 0)
                {
                    Thread.Sleep(1000);
                    continue;
                }

                SyncMsg msg = modMQ.Dequeue(); 
                CESEnum_Syncop eEnum_Syncop = msg.Op;
                try
                {
                // Unknown ops are dropped without a reply, and a failed message is already
                // dequeued, so it is not retried.
                switch (eEnum_Syncop)
                    {
                     case CESEnum_Syncop.esopChangeServerName:
                        _DealSendMsg_ChangeServerName(msg);
                        break;
                     case CESEnum_Syncop.esopRegist:
                        _DealSendMsg_Regist(msg);
                        break;
                     default:
                         break;
                    }                
                }
                catch (Exception e)
                {
                    modLogFile.WriteLog_("处理消息发生异常！" + e.Message);
                }
        }
    }

    void _DealSendMsg_Regist(SyncMsg m)
    {
        string DistServerName ="";
        string DistServerIp = "";
        int DistServerPort =0 ;
        string WinLogin  = "";
        string WinPwd = "";
        string RootPath = "";
        // On a failed registration the target-server fields keep their empty or zero defaults and
        // only Err is filled.
        if (oESSync.RegistSubServer(m.SubServerName, m.Db))
        {
            try
            {
                oESSync.GetDistServerMsg(m.Db, ref DistServerName, ref DistServerIp, ref DistServerPort, ref WinLogin, ref WinPwd, ref RootPath);
            }
            catch (Exception e)
            {
                m.Err = "GetDistServerMsg-" + e.Message;
            }
        }
        else
            m.Err = oESSync.ErrDesc;

        m.DistServer.DistServerName = DistServerName;
        m.DistServer.DistServerIp = DistServerIp;
        m.DistServer.DistServerPort = DistServerPort;
        m.DistServer.WinLogin = WinLogin;
        m.DistServer.WinPwd = WinPwd;
        m.DistServer.RootPath = RootPath;
        // A reply is sent whether registration succeeded or not.
        m_oSocket.SendMsg2Client(m.Addr(), m.ToXml());  
    }

    void _DealSendMsg_ChangeServerName(SyncMsg m)
    {
        if (!oESSync.ChangeServerName(m.SubServerName, m.SubServerNo))
        {
            m.Err = oESSync.ErrDesc;
        }
        // A reply goes back in every case; Err is set only when the rename fails.
        m_oSocket.SendMsg2Client(m.Addr(), m.ToXml());
    }

}
