// Stands in for SolidWorks' automation object (ProgId SldWorks.Application.NN): Visible, a frame
// whose window handle is a number, and the add-in objects given by GetAddInObject. ExitApp ends it.
namespace CadStandIn
{
    public class SldWorksApplication : CadProgram
    {
        private static int m_lastHwnd = 0x20000;
        private readonly SwFrame m_frame;

        public SldWorksApplication()
        {
            m_frame = new SwFrame(++m_lastHwnd);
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
            return AddIn(progId);
        }

        public void ExitApp()
        {
            End();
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
