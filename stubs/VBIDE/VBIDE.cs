// Stands in for VBIDE (Microsoft.Vbe.Interop): a workbook's VBA project, the modules the add-in adds to it.
using System;
using System.Collections;
using System.Collections.Generic;

namespace Microsoft.Vbe.Interop
{
    public enum vbext_ComponentType { vbext_ct_StdModule = 1, vbext_ct_ClassModule = 2, vbext_ct_MSForm = 3, vbext_ct_Document = 100 }

    public class VBProject
    {
        public VBComponents VBComponents { get; } = new VBComponents();
    }

    public class VBComponents : IEnumerable
    {
        private readonly List<VBComponent> m_items = new List<VBComponent>();
        public int Count { get { return m_items.Count; } }

        public VBComponent Item(object Index)
        {
            string s = Index as string;
            if (s == null) return m_items[Convert.ToInt32(Index) - 1];
            return m_items.Find(c => string.Equals(c.Name, s, StringComparison.OrdinalIgnoreCase));
        }

        public VBComponent Add(vbext_ComponentType ComponentType)
        {
            VBComponent c = new VBComponent { Type = ComponentType, Name = "Module" + (m_items.Count + 1) };
            m_items.Add(c);
            return c;
        }

        public IEnumerator GetEnumerator() { return m_items.GetEnumerator(); }
    }

    public class VBComponent
    {
        public vbext_ComponentType Type { get; internal set; }
        public string Name { get; set; }
        public CodeModule CodeModule { get; } = new CodeModule();
    }

    public class CodeModule
    {
        /// <summary>The module's source.</summary>
        public string Code { get; private set; } = "";
        public void AddFromString(string String) { Code += String; }
    }
}
