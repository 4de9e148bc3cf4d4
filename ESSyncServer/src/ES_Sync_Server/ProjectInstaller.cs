/*
 * AssemblyInstaller picks up this installer through RunInstaller(true), and it registers
 * ES_Sync_Server as an automatic-start LocalSystem service.
 */
using System.ComponentModel;
using System.Configuration.Install;
using System.ServiceProcess;

namespace ES_Sync_Server
{
    [RunInstaller(true)]
    public partial class ProjectInstaller : Installer
    {
        public ProjectInstaller()
        {
            InitializeComponent();
        }
    }
}
