// Stands in for the Excel program: starts the application object, loads the add-in by its ProgId and shows
// its ribbon over a workbook.
using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;

namespace ExcelHost
{
    public static class Program
    {
        /// <summary>
        /// ExcelHost [--addin-dir DIR] [--progid PROGID] [--caption TEXT] [--click ID,ID...] [--quit]:
        /// loads the add-in from DIR (the host's own folder by default), clicks the given ribbon
        /// controls one after another and, with --quit, closes afterwards. TEXT is the application's
        /// caption (an add-in may tell hosts apart by it).
        /// </summary>
        [STAThread]
        public static int Main(string[] args)
        {
            string dir = AppDomain.CurrentDomain.BaseDirectory;
            string progId = "ESClient10.EsExcelAddIn";
            List<string> clicks = new List<string>();
            bool quit = false;
            string caption = null;
            for (int i = 0; i < args.Length; i++)
            {
                switch (args[i])
                {
                    case "--addin-dir": dir = Path.GetFullPath(args[++i]); break;
                    case "--progid": progId = args[++i]; break;
                    case "--click": clicks.AddRange(args[++i].Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries)); break;
                    case "--quit": quit = true; break;
                    case "--caption": caption = args[++i]; break;
                }
            }
            Application.EnableVisualStyles();
            Microsoft.Office.Interop.Excel.Application app = new Microsoft.Office.Interop.Excel.Application();
            ExcelApplication.Excel2010(app);
            if (caption != null) app.Caption = caption;
            AddinHost host = new AddinHost(app, progId, dir);
            Application.Run(new HostForm(host, clicks, quit));
            return 0;
        }
    }
}
