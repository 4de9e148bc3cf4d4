/*
 * With no arguments, Main hands MyService to the service manager. A first argument of -i, -u or
 * -start installs, uninstalls or starts the service through modService and exits without running
 * it. Any other first argument exits doing nothing.
 */
using System.Windows.Forms;
using System.ServiceProcess;

namespace ES_Sync_Server
{
    static class Program
    {
        /// <summary>
        /// The main entry point for the application.
        /// </summary>
        static void Main(string[] args)
        {
            if (args != null)
            {
                if (args.Length > 0)
                {
                    string command = args[0];

                    if (command == "-i")
                    {

                        modService.InstallService();
                        return;
                    }
                    else if (command == "-u")
                    {
                       
                        modService.UninstallService();
                        return;
                    }
                    else if (command == "-start")
                    {
                        
                        modService.ServiceStart();
                        return;
                    }
                    // Unrecognised commands end the process without running the service.
                    return;
                }
            }
            
            ServiceBase[] ServicesToRun;
            ServicesToRun = new ServiceBase[] 
			{ 
				new MyService() 
			};
            // Blocks until the hosted service has stopped.
            ServiceBase.Run(ServicesToRun);
        }
    }
}
