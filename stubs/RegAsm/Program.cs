// Stands in for the .NET Framework's RegAsm.exe, which records an assembly's COM classes in the
// registry (-unregister removes them, /codebase adds the file's path): it checks the file is an
// assembly, lists its public COM-visible classes and writes the request with them to RegAsm.log
// beside itself; started as RegAsm_x64.exe it says so.
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;

static class Program
{
    static int Main(string[] args)
    {
        string file = args.FirstOrDefault(a => !IsSwitch(a));
        bool unregister = args.Any(a => a.Equals("-unregister", StringComparison.OrdinalIgnoreCase) || a.Equals("/unregister", StringComparison.OrdinalIgnoreCase) || a.Equals("/u", StringComparison.OrdinalIgnoreCase));
        string line = Path.GetFileNameWithoutExtension(Environment.GetCommandLineArgs()[0]) + (unregister ? " unregister " : " register ") + file;
        int rc = 0;
        try
        {
            Assembly asm = Assembly.LoadFile(Path.GetFullPath(file));
            var classes = asm.GetExportedTypes().Where(t => t.IsClass && !t.IsAbstract && IsVisibleFromCom(t)).Select(t => t.FullName);
            line += ": " + string.Join(", ", classes);
        }
        catch (Exception e)
        {
            line += " (" + e.GetType().Name + ")";
            rc = 100;
        }
        File.AppendAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RegAsm.log"), line + Environment.NewLine);
        return rc;
    }

    // Marshal.IsTypeVisibleFromCom, which Mono does not implement: a public type that is not generic (COM has
    // no generic types) is visible unless ComVisible(false) hides it, on the type, else on its assembly
    static bool IsVisibleFromCom(Type t)
    {
        var a = (ComVisibleAttribute)(Attribute.GetCustomAttribute(t, typeof(ComVisibleAttribute), false) ?? Attribute.GetCustomAttribute(t.Assembly, typeof(ComVisibleAttribute)));
        return t.IsVisible && !t.IsGenericType && (a == null || a.Value);
    }

    // "-s", "/u", "/codebase"; an absolute Unix path also begins with '/'
    static bool IsSwitch(string a)
    {
        return a.StartsWith("-") || (a.StartsWith("/") && a.IndexOf('/', 1) < 0);
    }
}
