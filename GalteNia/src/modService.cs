/*
 * Installs, uninstalls, starts and stops the Windows service named GalteNia, whose executable must
 * sit in the application's startup folder. IsServiceExisted scans the installed services by
 * case-insensitive name and gates every other operation. InstallService uninstalls an existing
 * registration first, then runs the executable's installers with an install followed by a commit.
 * ServiceStart calls ServiceStop first, so a running service is stopped and then started again.
 */
using System.IO;
using System.ServiceProcess;
using System.Configuration.Install;
using System.Collections;
using GalteNia;

public class modService
{
    //--------------------------------
    //서비스 생성/제거/시작/중지
    //--------------------------------

    //서비스 명
    const string cstServiceName = "GalteNia";

    //서비스 파일 경로
    //단 exe 파일의 구조에 따라 경로가 다르니 주의!!
    static string GetServiceFilePath()
    {
        return Path.Combine(System.Windows.Forms.Application.StartupPath, cstServiceName + ".exe");
    }

    //서비스 설치여부 확인
    //        true  : 서비스 있음
    //       false : 서비스 없음
    public static bool IsServiceExisted()
    {
        bool isExisted = false;
        // The loop keeps going after a match; only whether any name matched matters.
        foreach (System.ServiceProcess.ServiceController sc in System.ServiceProcess.ServiceController.GetServices())
        {
            if (sc.ServiceName.ToLower() == cstServiceName.ToLower())
            {
                isExisted = true;
            }
        }

        return isExisted;
    }

    //서비스 설치     
    public static void InstallService()
    {
        if (IsServiceExisted())
        {
              // Removing the old registration first makes installing a reinstall rather than a
              // clash with an existing service.
              UninstallService();
        }
        AssemblyInstaller installer = new AssemblyInstaller();
        try
        {
            installer.UseNewContext = true;
            installer.Path = GetServiceFilePath();

            // The same state dictionary goes to Install and Commit, so Commit sees what Install
            // recorded.
            IDictionary savedState = new Hashtable();

            installer.Install(savedState);
            installer.Commit(savedState);
        }
        finally
        {
            if (installer != null)
            {
                installer.Dispose();
            }
        }
    }

    //서비스 제거
    public static void UninstallService()
    {
        if (IsServiceExisted())
        {
            AssemblyInstaller installer = new AssemblyInstaller();
            try
            {
                installer.UseNewContext = true;
                installer.Path = GetServiceFilePath();

                // Uninstall is given no saved state, so it relies only on the installers found in
                // the executable.
                installer.Uninstall(null);
            }
            finally
            {
                if (installer != null)
                {
                    installer.Dispose();
                }
            }
        }
    }

    //서비스 시작
    public static void ServiceStart()
    {
        ServiceStop();

        if (IsServiceExisted() == false) return;

        ServiceController sc = new ServiceController(cstServiceName);

        try
        {
            // Start is only called from Stopped; a service still stopping is waited for first.
            if (sc.Status == ServiceControllerStatus.StopPending)
            {
                // WaitForStatus without a timeout blocks until the service reports Stopped,
                // however long that takes.
                sc.WaitForStatus(ServiceControllerStatus.Stopped);
            }
            // Any other status, such as StartPending, leaves the service untouched.
            if (sc.Status == ServiceControllerStatus.Stopped)
            {
                sc.Start();
            }
        }
        finally
        {
            if (sc != null)
            {
                sc.Dispose();
            }
        }
    }

    //서비스 정지    
    public static void ServiceStop()
    {
        if (IsServiceExisted())
        {
            ServiceController sc = new ServiceController(cstServiceName);
            try
            {
                if (sc.Status != ServiceControllerStatus.Stopped)
                {
                    // Stop is sent again until the service reports StopPending or Stopped. Refresh
                    // rereads the status so the loop condition can see the change. This method
                    // does not wait for the stop to finish.
                    while (sc.Status != ServiceControllerStatus.StopPending && sc.Status != ServiceControllerStatus.Stopped)
                    {
                        sc.Stop();
                        sc.Refresh();
                    }
                }
            }
            finally
            {
                if (sc != null)
                {
                    sc.Dispose();
                }
            }
        }
    }
}
