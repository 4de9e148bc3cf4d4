/*
 * Installs, uninstalls, starts and stops the ES_Sync_Server service from outside it. Each
 * operation first checks IsServiceExisted, which scans every registered service. Install and
 * uninstall run the RunInstaller installers in ES_Sync_Server.exe from the executable's folder,
 * and install removes any existing registration first. Start always stops first. On Unix, stopping
 * skips the service manager and sends a signal to the pid in a lock file.
 */
using System;
using System.Collections.Generic;
using System.ServiceProcess;  // reference ServiceProcess
using System.Configuration.Install;
using System.IO;
using System.Windows.Forms;
using System.Collections;


public class modService
{
    public const string cstServiceName = "ES_Sync_Server";

    /// <summary>
    /// POSIX kill from libc, called only on the Unix path of ServiceStop.
    /// </summary>
    [System.Runtime.InteropServices.DllImport("libc")]
    private static extern int kill(int pid, int sig);

    //
    // 取得服務 EXE 的檔名
    //
    private static string GetServiceFilePath()
    {
        // The file name is fixed, so the installers only run if the executable keeps this name.
        return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ES_Sync_Server.exe");
    }
    //
    // 檢查服務是否己安裝
    //
    public static bool IsServiceExisted()
    {
        bool found = false;

        ServiceController[] GetServices = ServiceController.GetServices();

        int i = 0;

        while (true)
        {
            if (i >= GetServices.Length)
            {
                break;
            }

            ServiceController GetServiceName = GetServices[i];

            // Names are compared case-insensitively; the loop keeps scanning after a match, which
            // leaves the result unchanged.
            if (GetServiceName.ServiceName.ToLower() == cstServiceName.ToLower())
            {
                found = true;

            }
            i++;
        }
        return found;

    }
    //
    // 安裝服務
    //
    public static void InstallService()
    {
        if (IsServiceExisted() == true)
        {
            // Removing the old registration first keeps Install from failing on a name that
            // already exists.
            UninstallService();
        }

        AssemblyInstaller AssemblyInstall = null;

        try
        {
            AssemblyInstall = new AssemblyInstaller();
            AssemblyInstall.UseNewContext = true;
            AssemblyInstall.Path = GetServiceFilePath();

            IDictionary idict = new Hashtable();

            // Commit uses the same state dictionary Install filled; if Install throws, Commit is
            // skipped and the finally still disposes the installer.
            AssemblyInstall.Install(idict);
            AssemblyInstall.Commit(idict);
        }
        finally
        {
            if (AssemblyInstall != null)
            {
                AssemblyInstall.Dispose();
            }
        }
    }
    //
    // 移除服務
    //
    public static void UninstallService()
    {
        if (IsServiceExisted() == true)
        {
            AssemblyInstaller AssemblyInstall = null;
            try
            {
                AssemblyInstall = new AssemblyInstaller();
                AssemblyInstall.UseNewContext = true;
                AssemblyInstall.Path = GetServiceFilePath();

                // Uninstall is passed no saved state.
                AssemblyInstall.Uninstall(null);
            }
            finally
            {
                if (AssemblyInstall != null)
                {
                    AssemblyInstall.Dispose();
                }
            }
        }

    }
    //
    // 啟動服務
    //
    public static void ServiceStart()
    {
        // Start always stops first; a service still in StopPending is waited on until it is
        // Stopped, since only Stopped starts it.
        ServiceStop();

        if (IsServiceExisted() == true)
        {
            ServiceController MyService = new ServiceController("ES_Sync_Server");

            try
            {
                if (MyService.Status == ServiceControllerStatus.StopPending)
                {
                    // WaitForStatus with no timeout blocks for as long as the stop takes.
                    MyService.WaitForStatus(ServiceControllerStatus.Stopped);
                }
                // Any state other than Stopped is left alone, so no start is issued then.
                if (MyService.Status == ServiceControllerStatus.Stopped)
                {
                    MyService.Start();
                }
            }
            finally
            {
                if (MyService != null)
                {
                    MyService.Dispose();
                }
            }
        }
    }
    //
    // 停止服務
    //
    public static void ServiceStop()
    {
        if (Environment.OSVersion.Platform == PlatformID.Unix)
        {
            // mono-service stands in for the service manager here: it keeps the service's pid in
            // its lock file and stops the service on SIGTERM.
            string lockFile = Path.Combine("/tmp", Path.GetFileName(GetServiceFilePath()) + ".lock");
            if (File.Exists(lockFile))
            {
                // Signal 15 is SIGTERM; the lock file must hold just an integer pid, otherwise
                // int.Parse throws.
                kill(int.Parse(File.ReadAllText(lockFile).Trim()), 15);
            }
            // On Unix the service manager is never queried, even when no lock file exists.
            return;
        }
        if (IsServiceExisted() == true)
        {
            ServiceController MyService = new ServiceController("ES_Sync_Server");

            try
            {
                // Stop is only requested, not waited for; a service already in StopPending gets no
                // second request.
                if (MyService.Status != ServiceControllerStatus.Stopped)
                {
                    if (MyService.Status == ServiceControllerStatus.StopPending)
                    {
                        // do nothing
                    }
                    else
                    {
                        MyService.Stop();
                    }
                }
            }
            finally
            {
                if (MyService != null)
                {
                    MyService.Dispose();
                }

            }
        }
    }
}
