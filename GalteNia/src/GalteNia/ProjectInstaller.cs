/*
 * Registers the service with the installer framework: the process runs as LocalSystem, and the
 * service, named GalteNia to match MyService, starts automatically.
 */
using System.ServiceProcess;
using System.ComponentModel;
using System.Configuration.Install;
using Microsoft.Win32;


namespace GalteNia
{
    /// <summary>
    /// 自动安装服务的类
    /// </summary>
    [RunInstaller(true)]
    public class ProjectInstaller : System.Configuration.Install.Installer
    {
        private System.ComponentModel.IContainer components;
        private ServiceProcessInstaller serviceProcessInstaller;
        private ServiceInstaller serviceInstaller;

        public ProjectInstaller()
        {
            InitializeComponent();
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
            serviceProcessInstaller = new ServiceProcessInstaller();
            serviceInstaller = new ServiceInstaller();

            //
            // serviceProcessInstaller
            //
            serviceProcessInstaller.Account = ServiceAccount.LocalSystem;

            //
            // serviceInstaller
            //
            serviceInstaller.StartType = ServiceStartMode.Automatic;
            serviceInstaller.ServiceName = "GalteNia";
            serviceInstaller.Description = "ES_即时通讯服务端";
            //
            // ProjectInstaller
            //
            this.serviceProcessInstaller.Password = null;
            this.serviceProcessInstaller.Username = null;
            Installers.AddRange(new System.Configuration.Install.Installer[] {
            this.serviceProcessInstaller,
            this.serviceInstaller});
        }
    }
}
