// Stands in for Microsoft.Office.Core (office.dll): the host's list of COM add-ins.
using System;
using System.Collections;
using System.Collections.Generic;

namespace Microsoft.Office.Core
{
    /// <summary>One COM add-in as the host knows it; Object is what the add-in exposes to macros.</summary>
    public class COMAddIn
    {
        public string Description { get; set; } = "";
        public string ProgId { get; set; } = "";
        public string Guid { get; set; } = "";
        public bool Connect { get; set; }
        public object Object { get; set; }
        public object Application { get; set; }
    }

    public class COMAddIns : IEnumerable
    {
        private readonly List<COMAddIn> m_items = new List<COMAddIn>();

        public object Application { get; set; }

        public int Count { get { return m_items.Count; } }

        /// <summary>By 1-based position or by ProgId, as Office takes it.</summary>
        public COMAddIn this[object Index]
        {
            get
            {
                string s = Index as string;
                if (s != null)
                {
                    foreach (COMAddIn a in m_items)
                        if (string.Equals(a.ProgId, s, StringComparison.OrdinalIgnoreCase)) return a;
                    throw new ArgumentException("No COM add-in " + s);
                }
                return m_items[Convert.ToInt32(Index) - 1];
            }
        }


        public void Add(COMAddIn addIn) { m_items.Add(addIn); }

        public void Update() { }

        public IEnumerator GetEnumerator() { return m_items.GetEnumerator(); }
    }
}
