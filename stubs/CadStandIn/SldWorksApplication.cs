// Stands in for SolidWorks' automation object (ProgId SldWorks.Application.NN): Visible, a frame
// whose window handle is a number, and the add-in objects given by GetAddInObject. ExitApp ends it.
using System;
using System.Collections.Generic;

namespace CadStandIn
{
    public class SldWorksApplication
    {
        private static int m_lastHwnd = 0x20000;
        private readonly SwFrame m_frame;
        private bool m_exited;
        private bool m_visible;

        public readonly Dictionary<string, CESupport> AddIns = new Dictionary<string, CESupport>();

        public SldWorksApplication()
        {
            m_frame = new SwFrame(++m_lastHwnd);
        }

        public bool Visible
        {
            get { Check(); return m_visible; }
            set { Check(); m_visible = value; }
        }

        public object Frame()
        {
            Check();
            return m_frame;
        }

        public string RevisionNumber()
        {
            Check();
            return "23.0.0";
        }

        public object GetAddInObject(string progId)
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

        public void ExitApp()
        {
            m_exited = true;
            foreach (CESupport addIn in AddIns.Values)
                addIn.Disconnect();
        }

        private void Check()
        {
            if (m_exited)
                throw new InvalidOperationException("The CAD program has ended.");
        }

        public class SwFrame
        {
            private readonly int m_hwnd;

            public SwFrame(int hwnd)
            {
                m_hwnd = hwnd;
            }

            public int GetHWnd()
            {
                return m_hwnd;
            }
        }
    }
}
