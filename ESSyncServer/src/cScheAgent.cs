/*
 * Builds one ESSync component, retrying if it fails, then starts two background threads that each
 * call it once a minute. One runs the schedule and stops the service when a particular error comes
 * back. The other refreshes sync info and logs its failures. Both threads use the same component
 * instance.
 */
using System;
using System.Linq;
using System.Threading;
using ESSync;
using System.ServiceProcess;

public class cScheAgent
{
    ESSync.ESSync oESSync;

    public cScheAgent()
    {
        if (!NewESSync())
        {
            modLogFile.WriteLog_("加载ESSync功能组件失败！");
            // If every attempt fails, no threads start and the agent stays idle.
            return;
        }
        Thread oThreadExec = new Thread(Exec);
        oThreadExec.IsBackground = true;
        oThreadExec.Start();

        Thread oThreadRefreshSyncInfo = new Thread(RefreshSyncInfo);
        oThreadRefreshSyncInfo.IsBackground = true;
        oThreadRefreshSyncInfo.Start();
    }

    bool NewESSync()
    {
        bool bRes = false;
        // There are up to 30 attempts, 3 seconds apart, which is about 90 seconds before it gives
        // up.
        for (int i = 0; i < 30; i++)
        {
            try
            {
                if (oESSync == null)
                {
                    oESSync = new ESSync.ESSync();
                    if (!(string.IsNullOrEmpty(oESSync.ErrDesc)))
                        throw new Exception(oESSync.ErrDesc);
                }
                bRes = true;
                break;
            }
            catch (Exception e)
            {
                modLogFile.WriteLog_("调度功能初始化失败！" + e.Message + "正在努力重试...");
                System.Threading.Thread.Sleep(3000);
                // Clearing the field makes the next attempt build a fresh instance instead of
                // counting the failed one as a success.
                oESSync = null;
            }
        }
        return bRes;
    }

    public void Dispose()
    {
    }

    void Exec()
    {
        while (true)
        {
            Thread.Sleep(1000 * 60);
            if (oESSync.ExecSche() == false)
            {
                modLogFile.WriteLog_(oESSync.ErrDesc);
                // Only this exact message stops the service. Any other failure is logged, and the
                // loop waits another minute.
                if (oESSync.ErrDesc != "调度中的服务器不存在！")
                    continue;; 
                modLogFile.WriteLog_("停止数据共享服务...");
                modService.ServiceStop();
            }
        }
    }

    void RefreshSyncInfo()
    {
        while (true)
        {
            Thread.Sleep(1000 * 60);
            if (oESSync.RefreshSyncInfo() == false)
            {
                // Failures whose message contains this text are skipped without being logged.
                if(oESSync.ErrDesc.Contains("正在运行中！"))
                    continue;;
                modLogFile.WriteLog_(oESSync.ErrDesc);
            }
        }
    }
}
