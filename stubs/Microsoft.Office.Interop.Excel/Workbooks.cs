// Stands in for Microsoft.Office.Interop.Excel: the open workbooks, each held by a ClosedXML workbook.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using ClosedXML.Excel;

namespace Microsoft.Office.Interop.Excel
{
    public class Workbooks : IEnumerable
    {
        private readonly Application m_app;
        private readonly List<Workbook> m_items = new List<Workbook>();
        private int m_iNew;

        internal Workbooks(Application app) { m_app = app; }

        public Application Application { get { return m_app; } }
        public int Count { get { return m_items.Count; } }

        /// <summary>By 1-based position or by name.</summary>
        public Workbook this[object Index]
        {
            get
            {
                string s = Index as string;
                if (s == null) return m_items[Convert.ToInt32(Index) - 1];
                foreach (Workbook w in m_items)
                    if (string.Equals(w.Name, s, StringComparison.OrdinalIgnoreCase)) return w;
                throw new ArgumentException("No workbook " + s);
            }
        }

        /// <summary>A new workbook with one sheet, or a copy of the template file.</summary>
        public Workbook Add(object Template = null)
        {
            XLWorkbook x;
            if (Template is string) x = new XLWorkbook((string)Template);
            else { x = new XLWorkbook(); x.AddWorksheet("Sheet1"); }
            m_iNew++;
            Workbook wb = new Workbook(m_app, x, "", "Book" + m_iNew);
            Register(wb);
            m_app.RaiseNewWorkbook(wb);
            return wb;
        }

        public Workbook Open(string Filename, object UpdateLinks = null, object ReadOnly = null)
        {
            // A full path stays as given, as Excel names the book (Mono's GetFullPath under MONO_IOMAP would turn its backslashes).
            string full = Path.IsPathRooted(Filename) ? Filename : Path.GetFullPath(Filename);
            foreach (Workbook w in m_items)
                if (string.Equals(w.FullName, full, StringComparison.OrdinalIgnoreCase)) { w.Activate(); return w; }
            Workbook wb = new Workbook(m_app, Xls(full) ? new XLWorkbook(new MemoryStream(File.ReadAllBytes(full))) : new XLWorkbook(full), full, Path.GetFileName(full));
            wb.ReadOnly = ReadOnly != null && Convert.ToBoolean(ReadOnly);
            Register(wb);
            m_app.RaiseWorkbookOpen(wb);
            return wb;
        }

        internal static bool Xls(string path) { return string.Equals(Path.GetExtension(path), ".xls", StringComparison.OrdinalIgnoreCase); }

        /// <summary>Closes every workbook; stops at one whose closing is cancelled.</summary>
        public void Close()
        {
            foreach (Workbook w in m_items.ToArray())
                if (!w.Close()) return;
        }

        private void Register(Workbook wb)
        {
            m_items.Add(wb);
            m_app.Windows.Add(wb.Window);
            m_app.Activate(wb);
        }

        internal void Remove(Workbook wb)
        {
            m_items.Remove(wb);
            m_app.Windows.Remove(wb.Window);
            if (m_app.ActiveWorkbook == wb) { m_app.ActiveWorkbook = null; m_app.Activate(m_items.Count > 0 ? m_items[m_items.Count - 1] : null); }
        }

        public IEnumerator GetEnumerator() { return m_items.ToArray().GetEnumerator(); }
    }

    public partial class Workbook
    {
        private readonly Application m_app;
        internal readonly XLWorkbook Xl;
        private Worksheet m_oActive;
        /// <summary>Closed, maybe by an add-in's handler of one of its own events (Excel then saves or closes it no further).</summary>
        private bool m_bClosed;

        internal Workbook(Application app, XLWorkbook x, string fullName, string name)
        {
            m_app = app;
            Xl = x;
            FullName = fullName == "" ? name : fullName;
            Name = name;
            Worksheets = new Sheets(this);
            Window = new Window(this);
            Saved = fullName != "";
        }

        public Application Application { get { return m_app; } }
        public Application Parent { get { return m_app; } }
        public string Name { get; private set; }
        public string FullName { get; private set; }
        public string Path { get { return System.IO.Path.GetDirectoryName(FullName) ?? ""; } }
        public bool Saved { get; set; }
        public bool ReadOnly { get; internal set; }
        public Sheets Worksheets { get; private set; }
        public Sheets Sheets { get { return Worksheets; } }
        public Window Window { get; private set; }
        public Windows Windows { get { return m_app.Windows; } }

        public object ActiveSheet
        {
            get { if (m_oActive == null || !Worksheets.Contains(m_oActive)) m_oActive = Worksheets[1]; return m_oActive; }
        }

        internal void SetActive(Worksheet sh)
        {
            if (m_oActive == sh) return;
            m_oActive = sh;
            m_app.RaiseSheetActivate(sh);
        }

        public void Activate() { m_app.Activate(this); }

        public void Save()
        {
            if (FullName == Name) { SaveAs(System.IO.Path.Combine(Environment.CurrentDirectory, Name + ".xlsx")); return; }
            if (m_app.RaiseBeforeSave(this, false) || m_bClosed) return;
            Write(FullName);
            Saved = true;
        }

        public void SaveAs(object Filename = null, object FileFormat = null)
        {
            if (m_app.RaiseBeforeSave(this, Filename == null) || m_bClosed) return;
            string full = System.IO.Path.IsPathRooted(Filename.ToString()) ? Filename.ToString() : System.IO.Path.GetFullPath(Filename.ToString());
            Write(full);
            FullName = full;
            Name = System.IO.Path.GetFileName(full);
            Saved = true;
        }

        public void SaveCopyAs(object Filename) { Write(System.IO.Path.GetFullPath(Filename.ToString())); }

        /// <summary>
        /// Writes the book to path; a .xls one (Excel 97-2003, FileFormat 56), which ClosedXML cannot write, gets the cells in today's format, as Workbooks.Open reads it back;
        /// through a stream kept open, which ClosedXML reads again at the book's next save.
        /// </summary>
        private void Write(string path)
        {
            if (!Workbooks.Xls(path)) { Xl.SaveAs(path); return; }
            MemoryStream ms = new MemoryStream();
            Xl.SaveAs(ms);
            File.WriteAllBytes(path, ms.ToArray());
        }

        /// <summary>False when the add-in cancelled the closing (and did not close the book itself).</summary>
        public bool Close(object SaveChanges = null, object Filename = null)
        {
            if (m_bClosed) return true;
            if (m_app.RaiseBeforeClose(this)) return m_bClosed;
            if (SaveChanges != null && Convert.ToBoolean(SaveChanges) && !Saved) // as Excel: a book without changes is not saved
            {
                if (Filename != null) SaveAs(Filename); else Save();
            }
            if (m_bClosed) return true;
            m_bClosed = true;
            m_app.Workbooks.Remove(this);
            Xl.Dispose();
            return true;
        }
    }

    public class Sheets : IEnumerable
    {
        private readonly Workbook m_wb;
        private readonly List<Worksheet> m_items = new List<Worksheet>();

        internal Sheets(Workbook wb)
        {
            m_wb = wb;
            foreach (IXLWorksheet s in wb.Xl.Worksheets) m_items.Add(new Worksheet(wb, s));
        }

        public Workbook Parent { get { return m_wb; } }
        public int Count { get { return m_items.Count; } }

        /// <summary>By 1-based position or by name.</summary>
        public Worksheet this[object Index]
        {
            get
            {
                string s = Index as string;
                if (s == null) return m_items[Convert.ToInt32(Index) - 1];
                foreach (Worksheet w in m_items)
                    if (string.Equals(w.Name, s, StringComparison.OrdinalIgnoreCase)) return w;
                throw new ArgumentException("No sheet " + s);
            }
        }

        internal bool Contains(Worksheet sh) { return m_items.Contains(sh); }
        internal int IndexOf(Worksheet sh) { return m_items.IndexOf(sh) + 1; }

        public Worksheet Add(object Before = null, object After = null, object Count = null, object Type = null)
        {
            string name;
            int n = m_items.Count;
            do { n++; name = "Sheet" + n; } while (m_wb.Xl.Worksheets.Contains(name));
            Worksheet sh = new Worksheet(m_wb, m_wb.Xl.AddWorksheet(name));
            m_items.Add(sh);
            m_wb.Saved = false;
            sh.Activate();
            return sh;
        }

        public IEnumerator GetEnumerator() { return m_items.ToArray().GetEnumerator(); }
    }
}
