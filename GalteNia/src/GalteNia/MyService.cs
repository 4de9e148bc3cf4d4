/*
 * Runs the program as a Windows service that owns one cImAgent. Start and continue create and
 * start an agent, while stop, pause and shutdown dispose it through ServiceStop. The log file is
 * opened in the constructor and closed in the finally block of ServiceStop.
 */
using System;
using System.ComponentModel;
using System.ServiceProcess;

namespace GalteNia
{
    public class MyService : ServiceBase
    {
        private cImAgent oIm;
        private System.ComponentModel.IContainer components;
        public MyService()
        {
            InitializeComponent();
            modLogFile.OpenLogFile(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GalteNia.log"));
        }

        protected override void OnStart(string[] args)
        {
            this.ServiceStart();
        }

        protected override void OnStop()
        {
            this.ServiceStop();
        }
        /// <summary>
        /// Pause is handled as a full stop, so the agent is disposed rather than suspended.
        /// </summary>
        protected override void OnPause()
        {
            base.OnPause();
            this.ServiceStop();
        }

        protected override void OnContinue()
        {
            // Continue builds a new agent instead of resuming the disposed one.
            base.OnContinue();
            this.ServiceStart();
        }

        protected override void OnShutdown()
        {
            base.OnShutdown();
            this.ServiceStop();
        }

        private void ServiceStart()
        {
            try
            {
                modLogFile.WriteLog_("服务启动");
                // A new agent is created on each start, and any earlier instance is not reused.
                oIm = new cImAgent();
                oIm.Start();
                modLogFile.WriteLog_("服务启动完成");
            }
            catch (Exception ex)
            {
                // Any failure while creating or starting the agent is rethrown so the start fails
                // instead of leaving the service running without one.
                modLogFile.WriteLog_("\\GalteNia.log:" + ex.Message);
                throw;
            }
        }

        private void ServiceStop()
        {
            try
            {
                modLogFile.WriteLog_("服务停止");
                // oIm stays null until a start has created an agent.
                if (oIm != null)
                {
                    oIm.Dispose();
                }
                modLogFile.WriteLog_("ToEndExc");
            }
            catch (Exception ex)
            {
                modLogFile.WriteLog_("\\GalteNia.log" + ex.Message);
            }
            finally
            {
                // Closing in finally runs even when Dispose throws.
                modLogFile.CloseLogFile();
            }

        }


        protected override void Dispose(bool disposing)
        {

            if (disposing)
            {
                if (components != null)
                {
                    components.Dispose();
                }
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.ServiceName = "GalteNia";
        }
    }
}
