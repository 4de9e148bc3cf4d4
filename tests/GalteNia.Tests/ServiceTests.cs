using System;
using System.Diagnostics;
using System.IO;
using System.Threading;
using Xunit;

namespace GalteNia.Tests
{
    /// <summary>The built GalteNia.exe run as a user runs it, from a copy of the program's folder.</summary>
    public class ServiceTests
    {
        static string CopyProgram(int imPort)
        {
            string dir = Path.Combine(Path.GetTempPath(), "GalteNia." + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(dir);
            foreach (string file in Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory))
            {
                string name = Path.GetFileName(file);
                if (name != "Server.ini" && name != "GalteNia.log")
                    File.Copy(file, Path.Combine(dir, name));
            }
            File.WriteAllText(Path.Combine(dir, "Server.ini"), AgentFixture.WriteIni(imPort, true));
            return dir;
        }

        static Process Run(string exe, string args)
        {
            Process p = Process.Start(new ProcessStartInfo(exe, args)
            {
                UseShellExecute = false,
                RedirectStandardOutput = true,
                RedirectStandardError = true,
            });
            p.WaitForExit(60000);
            return p;
        }

        // mono-service starts the service (the agent listens and answers), SIGTERM stops it,
        // and GalteNia.log beside the program tells both.
        [Fact]
        public void MonoService_StartsAndStops_WritingGalteNiaLog()
        {
            AgentFixture.CreateSchema().Close();
            int port = AgentFixture.FreePort();
            string dir = CopyProgram(port);
            string lockFile = Path.Combine(dir, "GalteNia.lock");
            Assert.Equal(0, Run("mono-service", "-d:" + dir + " -l:" + lockFile + " -m:GalteNia " + Path.Combine(dir, "GalteNia.exe")).ExitCode);

            ImClient c = null;
            for (int i = 0; i < 50 && c == null; i++)
            {
                try { c = new ImClient(port); } catch { Thread.Sleep(100); }
            }
            Assert.NotNull(c);
            using (c) c.Login("1", "g1");

            int pid = int.Parse(File.ReadAllText(lockFile).Trim());
            Run("kill", "-TERM " + pid);
            for (int i = 0; i < 100 && Directory.Exists("/proc/" + pid); i++) Thread.Sleep(100);
            Assert.False(Directory.Exists("/proc/" + pid));

            string log = File.ReadAllText(Path.Combine(dir, "GalteNia.log"));
            Assert.Contains("服务启动完成", log);
            Assert.Contains("服务停止", log);
            Directory.Delete(dir, true);
        }

        // A start that fails (imPort no number) ends mono-service with an error instead of
        // leaving it running without the agent.
        [Fact]
        public void MonoService_FailedStart_EndsTheService()
        {
            string dir = CopyProgram(0);
            File.WriteAllText(Path.Combine(dir, "Server.ini"), AgentFixture.WriteIni(0, true).Replace("imPort=0", "imPort=x"));
            Process p = Process.Start(new ProcessStartInfo("mono-service", "--no-daemon -d:" + dir + " -l:" + Path.Combine(dir, "GalteNia.lock") + " -m:GalteNia " + Path.Combine(dir, "GalteNia.exe")) { UseShellExecute = false });
            bool ended = p.WaitForExit(20000);
            if (!ended) p.Kill();
            Assert.True(ended, "mono-service still runs");
            Assert.NotEqual(0, p.ExitCode);
            Directory.Delete(dir, true);
        }

        // -u reaches the service manager through modService (which Mono lacks); a switch the
        // program does not know does nothing.
        [Fact]
        public void Switches_ReachModService_UnknownDoesNothing()
        {
            string dir = CopyProgram(AgentFixture.FreePort());
            Process u = Run("mono", Path.Combine(dir, "GalteNia.exe") + " -u");
            Assert.Contains("modService.UninstallService", u.StandardError.ReadToEnd());

            Process x = Run("mono", Path.Combine(dir, "GalteNia.exe") + " -x");
            Assert.Equal(0, x.ExitCode);
            Assert.False(File.Exists(Path.Combine(dir, "GalteNia.log")));
            Directory.Delete(dir, true);
        }
    }
}
