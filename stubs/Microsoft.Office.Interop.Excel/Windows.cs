// Stands in for Microsoft.Office.Interop.Excel: the workbook windows.
using System;
using System.Collections;
using System.Collections.Generic;

namespace Microsoft.Office.Interop.Excel
{
    public class Windows : IEnumerable
    {
        private readonly Application m_app;
        private readonly List<Window> m_items = new List<Window>();

        internal Windows(Application app) { m_app = app; }

        public int Count { get { return m_items.Count; } }

        /// <summary>By 1-based position or by caption; the active window is first, as in Excel.</summary>
        public Window this[object Index]
        {
            get
            {
                List<Window> l = Ordered();
                string s = Index as string;
                if (s == null) return l[Convert.ToInt32(Index) - 1];
                foreach (Window w in l)
                    if (string.Equals(w.Caption, s, StringComparison.OrdinalIgnoreCase)) return w;
                throw new ArgumentException("No window " + s);
            }
        }

        private List<Window> Ordered()
        {
            List<Window> l = new List<Window>(m_items);
            Window a = m_app.ActiveWindow;
            if (a != null && l.Remove(a)) l.Insert(0, a);
            return l;
        }

        internal void Add(Window w) { m_items.Add(w); }
        internal void Remove(Window w) { m_items.Remove(w); }

        public IEnumerator GetEnumerator() { return Ordered().GetEnumerator(); }
    }

    public partial class Window
    {
        private readonly Workbook m_wb;

        internal Window(Workbook wb) { m_wb = wb; }

        public string Caption { get { return m_wb.Name; } }
        public Workbook Parent { get { return m_wb; } }
        public bool DisplayGridlines { get; set; } = true;
        public bool DisplayHeadings { get; set; } = true;
        public double Zoom { get; set; } = 100;

        public object ActiveSheet { get { return m_wb.ActiveSheet; } }

        public void Activate() { m_wb.Activate(); }

        /// <summary>Closing the only window of a workbook closes the workbook.</summary>
        public bool Close(object SaveChanges = null, object Filename = null)
        {
            return m_wb.Close(SaveChanges, Filename);
        }
    }
}
