// Stands in for Windows' regsvr32.exe, which registers (or with -u unregisters) a COM DLL by calling
// its DllRegisterServer: no native COM DLL can be loaded here, so it checks the file is there and
// writes the request as one line to regsvr32.log beside itself.
using System;
using System.IO;
using System.Linq;

static class Program
{
    static int Main(string[] args)
    {
        string file = args.FirstOrDefault(a => !IsSwitch(a));
        bool unregister = args.Any(a => a.Equals("-u", StringComparison.OrdinalIgnoreCase) || a.Equals("/u", StringComparison.OrdinalIgnoreCase));
        bool found = file != null && File.Exists(file);
        File.AppendAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "regsvr32.log"),
            (unregister ? "unregister " : "register ") + file + (found ? "" : " (not found)") + Environment.NewLine);
        return found ? 0 : 3;
    }

    // "-s", "/u"; an absolute Unix path also begins with '/'
    static bool IsSwitch(string a)
    {
        return a.StartsWith("-") || (a.StartsWith("/") && a.IndexOf('/', 1) < 0);
    }
}
