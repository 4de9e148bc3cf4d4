// Stands in for Excel started by another program through its ProgId (CreateObject("Excel.Application")):
// the application object, created in the caller's process, starts the Excel window with the COM add-ins
// registered for Excel (HKEY_CURRENT_USER\Software\Microsoft\Office\Excel\Addins\<ProgId>, the add-in's
// file from HKEY_CLASSES_ROOT\<ProgId> "CodeBase"), as Excel loads them at its start.
using System.IO;
using System.Linq;
using Microsoft.Win32;
using Registry = WinCom.Registry;

namespace ExcelHost
{
    public class ExcelApplication : Microsoft.Office.Interop.Excel.Application
    {
        private const string cstAddins = @"Software\Microsoft\Office\Excel\Addins";

        public ExcelApplication()
        {
            Excel2010(this);
            string progId = Registry.GetSubKeyNames(RegistryHive.CurrentUser, RegistryView.Default, cstAddins).FirstOrDefault();
            string codeBase = progId == null ? null : Registry.GetValue(RegistryHive.ClassesRoot, progId, "CodeBase");
            AddinHost host = new AddinHost(this, progId ?? "", codeBase == null ? "." : Path.GetDirectoryName(codeBase));
            m_fHost = new HostForm(host, new string[0], false);
            m_fHost.Show();
        }

        private readonly HostForm m_fHost;

        /// <summary>Makes app Excel 2010, as the host program and Excel by ProgId both are.</summary>
        internal static void Excel2010(Microsoft.Office.Interop.Excel.Application app)
        {
            // Excel 2010's version: like it, this Excel shows every book in its one window (no window a book, as from 2013 on).
            app.Version = "14.0";
            // Excel 2010 prints through the macros printBook/printSheet (Application.Run, the printer's name) of the
            // product's Excel-side macro add-in, which this tree does not hold: this Excel offers them.
            app.Macros["printBook"] = a => { app.ActiveWorkbook.PrintOut(ActivePrinter: a.Length > 0 ? a[0] : null); return null; };
            app.Macros["printSheet"] = a => { ((Microsoft.Office.Interop.Excel.Worksheet)app.ActiveSheet).PrintOut(ActivePrinter: a.Length > 0 ? a[0] : null); return null; };
        }

        /// <summary>Excel ends: its window closes, the add-in with it; asked while an add-in's command runs, once that has returned.</summary>
        public new void Quit()
        {
            base.Quit();
            if (m_fHost.Running) m_fHost.BeginInvoke(new System.Action(m_fHost.Close)); else m_fHost.Close();
        }
    }
}
