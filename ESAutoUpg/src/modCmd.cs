using System;
using System.Diagnostics;
using System.IO;
using System.Windows.Forms;

/// <summary>
/// Runs command lines and ends processes by name.
/// </summary>
public class modCmd
{
    /// <summary>
    /// Runs a command line and waits for it to end. On Windows the command shell runs it; elsewhere
    /// the program (first word, quoted or not) is looked up in the program folder and on PATH, with
    /// ".exe" added when it has no extension, and started with the rest of the line.
    /// </summary>
    public static void runCmd1(string cmd, bool hide)
    {
        ProcessStartInfo info;
        if (Environment.OSVersion.Platform == PlatformID.Win32NT)
        {
            info = new ProcessStartInfo("cmd.exe", "/s /c \"" + cmd + "\"");
        }
        else
        {
            cmd = cmd.Trim();
            int end = cmd.StartsWith("\"") ? cmd.IndexOf('"', 1) : cmd.IndexOf(' ');
            if (end < 0)
                end = cmd.Length;
            string program = cmd.Substring(0, end).Trim('"');
            string args = end < cmd.Length ? cmd.Substring(end + 1).Trim() : "";
            info = new ProcessStartInfo(FindProgram(program), args);
        }
        info.UseShellExecute = false;
        info.CreateNoWindow = hide;
        using (Process p = Process.Start(info))
        {
            p.WaitForExit();
        }
    }

    private static string FindProgram(string program)
    {
        if (program.IndexOf('\\') > -1 || program.IndexOf('/') > -1)
            return program;
        string name = Path.HasExtension(program) ? program : program + ".exe";
        string path = Environment.GetEnvironmentVariable("PATH") ?? "";
        foreach (string dir in (Application.StartupPath + Path.PathSeparator + path).Split(Path.PathSeparator))
        {
            if (dir.Length > 0 && File.Exists(Path.Combine(dir, name)))
                return Path.Combine(dir, name);
        }
        return program;
    }

    /// <summary>Ends every other process of that name (without ".exe").</summary>
    public static void TerminateTask(string processName)
    {
        foreach (Process p in OtherProcesses(processName))
        {
            try
            {
                p.Kill();
            }
            catch (Exception)
            {
            }
        }
    }

    /// <summary>True while another process of that name (without ".exe") runs.</summary>
    public static bool ProcessExist(string processName)
    {
        return OtherProcesses(processName).Length > 0;
    }

    private static Process[] OtherProcesses(string processName)
    {
        int self = Process.GetCurrentProcess().Id;
        return Array.FindAll(Process.GetProcessesByName(processName), p => p.Id != self);
    }
}
