/*
 * Runs the sync agent as a Windows service. The constructor opens service.log beside the
 * executable. Start and continue each build and start a fresh cSyncAgent, while stop, pause and
 * shutdown each dispose it and close the log. The log writer is static state in modLogFile, so
 * after ServiceStop closes it, later WriteLog_ calls write nothing until OpenLogFile runs again.
 */
using System;

using System.ServiceProcess;
using System.Windows.Forms;

namespace ES_Sync_Server
{
    public partial class MyService : ServiceBase
    {
        /// <summary>
        /// Agent built by the latest ServiceStart; null until a start gets past construction.
        /// </summary>
        cSyncAgent oSync;

        public MyService()
        {
            InitializeComponent();

            // Resolved against the executable's folder, not the process's current directory.
            modLogFile.OpenLogFile(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "service.log"));
        }
        //
        // 啟動
        //
        protected override void OnStart(string[] args)
        {
            ServiceStart();
        }
        //
        // 停止
        //
        protected override void OnStop()
        {
            ServiceStop();
        }
        //
        // 暫停 (未支援)
        //
        protected override void OnPause()
        {
            base.OnPause();
            // Pause is handled as a full stop, so continuing builds a new agent rather than
            // resuming the old one.
            ServiceStop();
        }
        //
        // 繼續 (未支援)
        //
        protected override void OnContinue()
        {
            base.OnContinue();
            ServiceStart();
        }
        //
        // 關機
        //
        protected override void OnShutdown()
        {
            base.OnShutdown();
            ServiceStop();

        }
        //
        // 啟動服務
        //
        private void ServiceStart()
        {

            try
            {
                modLogFile.WriteLog_("啟動 Sync Server ...");
                oSync = new cSyncAgent();
                oSync.Start();
                
                modLogFile.WriteLog_("啟動 Sync Server 完成 ...");
                
            }
            catch (Exception e)
            {
                modLogFile.WriteLog_("啟動 Sync Server 發生異常 ... " + e.Message);
                // A failed start asks the service manager to stop this service, which goes through
                // OnStop and so ServiceStop.
                this.Stop();
             
            }

        }
        //
        // 停止服務
        //
        private void ServiceStop()
        {
            try
            {
                modLogFile.WriteLog_("停止 Sync Server ...");

                // Null when no start has yet built an agent.
                if (oSync != null)
                {
                    oSync.Dispose();
                }

                modLogFile.WriteLog_("停止 Sync Server 完成 ...");

            }
            catch (Exception e)

            {
                modLogFile.WriteLog_("停止 Sync Server 發生異常 ... " + e.Message);
            }
            finally
            {
                // Runs even when Dispose throws, so every stop path closes the log.
                modLogFile.CloseLogFile();
            }
        }
    }
}
