// Stands in for AutoCAD's automation object (ProgId AutoCAD.Application.NN): a main window that is
// only a number, and the add-in objects loaded by GetInterfaceObject. Quit ends it: its members then
// throw, as calls into an ended COM server do.
using System;
using System.Collections.Generic;

namespace CadStandIn
{
    public class AcadApplication
    {
        private static int m_lastHwnd = 0x10000;
        private bool m_quit;
        private bool m_visible;
        private int m_windowState = 1;

        /// <summary>The add-in objects loaded into this program, by ProgId.</summary>
        public readonly Dictionary<string, CESupport> AddIns = new Dictionary<string, CESupport>();

        public AcadApplication()
        {
            hwnd = ++m_lastHwnd;
        }

        public int hwnd { get; private set; }

        public bool Visible
        {
            get { Check(); return m_visible; }
            set { Check(); m_visible = value; }
        }

        /// <summary>1 normal, 2 minimized, 3 maximized.</summary>
        public int WindowState
        {
            get { Check(); return m_windowState; }
            set { Check(); m_windowState = value; }
        }

        public string FullName
        {
            get { Check(); return "acad.exe"; }
        }

        /// <summary>Loads the add-in object of the ProgId once; later calls give the same object.</summary>
        public object GetInterfaceObject(string progId)
        {
            Check();
            CESupport addIn;
            if (!AddIns.TryGetValue(progId, out addIn))
            {
                addIn = new CESupport(progId);
                AddIns.Add(progId, addIn);
            }
            return addIn;
        }

        public void Quit()
        {
            m_quit = true;
            foreach (CESupport addIn in AddIns.Values)
                addIn.Disconnect();
        }

        private void Check()
        {
            if (m_quit)
                throw new InvalidOperationException("The CAD program has ended.");
        }
    }
}
