using System;
using System.CodeDom.Compiler;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Threading;
using Xunit;

// Runs ESAutoUpg.exe as FenvaVex starts it, from a temporary program folder holding a copy of the build
// output, in a process of its own; a small host there starts it and presses OK on each message box.
public class UpgradeTests : IDisposable
{
    private readonly string m_root = Path.Combine(Path.GetTempPath(), "upg" + Guid.NewGuid().ToString("N"));
    private readonly string m_prog;
    private readonly string m_src;

    public UpgradeTests()
    {
        m_prog = Path.Combine(m_root, "prog");
        m_src = Path.Combine(m_root, "src");
        Directory.CreateDirectory(m_prog);
        Directory.CreateDirectory(Path.Combine(m_src, "sub", "inner"));
        string bin = AppDomain.CurrentDomain.BaseDirectory;
        foreach (string f in new[] { "ESAutoUpg.exe", "KeepDB.dll", "WinCom.dll", "Newtonsoft.Json.dll", "System.Resources.Extensions.dll",
                                     "System.Memory.dll", "System.Buffers.dll", "System.Runtime.CompilerServices.Unsafe.dll", "System.Numerics.Vectors.dll",
                                     "regsvr32.exe", "RegAsm.exe" })
            File.Copy(Path.Combine(bin, f), Path.Combine(m_prog, f));
        // the client that the upgrader starts again: it notes that it ran
        CompilerResults cr = new Microsoft.CSharp.CSharpCodeProvider().CompileAssemblyFromSource(
            new CompilerParameters { GenerateExecutable = true, OutputAssembly = Path.Combine(m_prog, "ES2012.exe") },
            "class C { static void Main() { System.IO.File.WriteAllText(\"client-started.txt\", \"\"); } }");
        Assert.Empty(cr.Errors);
        cr = new Microsoft.CSharp.CSharpCodeProvider().CompileAssemblyFromSource(
            new CompilerParameters(new[] { "System.dll", "System.Core.dll", "System.Windows.Forms.dll" }) { GenerateExecutable = true, OutputAssembly = Path.Combine(m_prog, "host.exe") },
            HostSource);
        Assert.Empty(cr.Errors);
    }

    public void Dispose()
    {
        Directory.Delete(m_root, true);
    }

    private const string HostSource = @"
using System; using System.Linq; using System.Reflection; using System.Threading; using System.Windows.Forms;
class Host
{
    static void Main(string[] args)
    {
        new Thread(() => {
            while (true)
            {
                Thread.Sleep(200);
                foreach (Form f in Application.OpenForms.Cast<Form>().ToArray())
                {
                    if (!f.Visible || f.GetType().Name == ""frmAu_Pack"") continue;
                    Console.WriteLine(f.GetType().Name);
                    f.BeginInvoke(new Action(f.Close));
                }
            }
        }) { IsBackground = true }.Start();
        Assembly.LoadFrom(AppDomain.CurrentDomain.BaseDirectory + ""ESAutoUpg.exe"").EntryPoint.Invoke(null, new object[] { args });
    }
}";

    // the names of the dialogs that were shown
    private string[] Run(string localVersion, params string[] args)
    {
        File.WriteAllText(Path.Combine(m_prog, "Settings.xml"), "<Settings><info version=\"" + localVersion + "\" /></Settings>");
        ProcessStartInfo info = new ProcessStartInfo("mono", "\"" + Path.Combine(m_prog, "host.exe") + "\" " + string.Join(" ", args.Select(a => "\"" + a + "\"")))
        {
            UseShellExecute = false, RedirectStandardOutput = true, WorkingDirectory = m_prog,
        };
        info.EnvironmentVariables["ES_REGISTRY"] = Path.Combine(m_root, "registry.reg");
        using (Process p = Process.Start(info))
        {
            string output = p.StandardOutput.ReadToEnd();
            Assert.True(p.WaitForExit(60000));
            return output.Split(new[] { '\n' }, StringSplitOptions.RemoveEmptyEntries).Select(l => l.Trim()).ToArray();
        }
    }

    private string Prog(string name)
    {
        return File.ReadAllText(Path.Combine(m_prog, name));
    }

    [Fact]
    public void Upgrade_CopiesRegistersLogsAndStartsTheClient()
    {
        File.WriteAllText(Path.Combine(m_src, "readme.txt"), "9.3.1");
        File.WriteAllText(Path.Combine(m_src, "legacy.ocx"), "");
        Assert.Empty(new Microsoft.CSharp.CSharpCodeProvider().CompileAssemblyFromSource(
            new CompilerParameters { OutputAssembly = Path.Combine(m_src, "Lib.dll") }, "namespace Lib { public class Part { } }").Errors);
        File.WriteAllText(Path.Combine(m_src, "sub", "a.txt"), "a");
        File.WriteAllText(Path.Combine(m_src, "sub", "inner", "b.txt"), "b");
        File.WriteAllText(Path.Combine(m_prog, "upg.ini"), "9.3.1\r\n" + m_src + "\r\nreadme.txt,0,0\r\nlegacy.ocx,1,0\r\nLib.dll,2,0\r\nsub\\,0,0\r\n");

        string[] pressed = Run("9.3.0", "127.0.0.1", "3306", "9.3.1", "2");
        Assert.Equal("9.3.1", Prog("readme.txt"));
        Assert.Equal("b", Prog(Path.Combine("sub", "inner", "b.txt")));
        Assert.True(File.Exists(Path.Combine(m_prog, "Lib.dll")));
        string log = Prog("autoUpg.log");
        Assert.Contains("---- upgrade to 9.3.1", log);
        Assert.Contains("--regsvr32 legacy.ocx", log);
        Assert.Contains("--regAsm Lib.dll", log);
        Assert.EndsWith("upgrade finished." + Environment.NewLine, log);
        Assert.Contains("unregister " + m_prog, Prog("regsvr32.log"));
        Assert.Contains("RegAsm register " + m_prog, Prog("RegAsm.log"));
        Assert.Contains("version=\"9.3.1\"", Prog("Settings.xml"));
        Assert.Contains("\"version\"=\"9.3.1\"", File.ReadAllText(Path.Combine(m_root, "registry.reg")));
        Assert.Equal(new[] { "MessageBoxForm" }, pressed);
        Assert.True(SpinWait.SpinUntil(() => File.Exists(Path.Combine(m_prog, "client-started.txt")), 10000));
    }

    [Fact]
    public void Upgrade_RefusesToStepFrom925To926()
    {
        File.WriteAllText(Path.Combine(m_prog, "upg.ini"), "9.2.6\r\n" + m_src + "\r\n");

        string[] pressed = Run("9.2.5", "127.0.0.1", "3306", "9.2.6", "2");

        Assert.Equal(new[] { "frmPub_EchoError" }, pressed);
        Assert.False(File.Exists(Path.Combine(m_prog, "autoUpg.log")));
        Assert.Contains("version=\"9.2.5\"", Prog("Settings.xml"));
        Assert.False(SpinWait.SpinUntil(() => File.Exists(Path.Combine(m_prog, "client-started.txt")), 1000));
    }

    [Fact]
    public void Upgrade_StopsWhenASourceFileIsMissing()
    {
        File.WriteAllText(Path.Combine(m_src, "readme.txt"), "9.3.1");
        File.WriteAllText(Path.Combine(m_prog, "upg.ini"), "9.3.1\r\n" + m_src + "\r\nreadme.txt,0,0\r\nmissing.dll,0,0\r\n");

        string[] pressed = Run("9.3.0", "127.0.0.1", "3306", "9.3.1", "2");

        Assert.Equal(new[] { "frmPub_EchoError" }, pressed);
        Assert.Contains("missing.dll", Prog("autoUpg.log"));
        Assert.False(File.Exists(Path.Combine(m_prog, "readme.txt")));
        Assert.Contains("version=\"9.3.0\"", Prog("Settings.xml"));
    }

    // A line of upg.ini without its type fields stops the upgrade: the version stays, the client is not started.
    [Fact]
    public void Upgrade_StopsOnAMalformedLine()
    {
        File.WriteAllText(Path.Combine(m_src, "readme.txt"), "9.3.1");
        File.WriteAllText(Path.Combine(m_prog, "upg.ini"), "9.3.1\r\n" + m_src + "\r\nreadme.txt\r\n");

        Run("9.3.0", "127.0.0.1", "3306", "9.3.1", "2");

        Assert.Contains("version=\"9.3.0\"", Prog("Settings.xml"));
        Assert.False(SpinWait.SpinUntil(() => File.Exists(Path.Combine(m_prog, "client-started.txt")), 1000));
    }
}
