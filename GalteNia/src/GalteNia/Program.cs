/*
 * With -i, -u or -t as the first argument it calls the matching modService routine; other
 * arguments do nothing, and no arguments runs MyService as a service.
 */
using System.ServiceProcess;

namespace GalteNia
{
	static class Program
	{
		static void Main(string[] args)
		{			
			if (args != null && args.Length > 0)
			{
				if (args[0] == "-i")
				{
                    modService.InstallService();
				}
				else if (args[0] == "-u")
				{
                    modService.UninstallService();
				}
				else if (args[0] == "-t")
				{
                    modService.ServiceStart();
				}
			}
			else
			{
				ServiceBase[] ServicesToRun = new ServiceBase[] { new MyService() };
				ServiceBase.Run(ServicesToRun);
			}
			
		}
	}
}
