// Stands in for AutoCAD's automation object (ProgId AutoCAD.Application.NN): a main window that is
// only a number, and the add-in objects loaded by GetInterfaceObject. Quit ends it: its members then
// throw, as calls into an ended COM server do.
namespace CadStandIn
{
    public class AcadApplication : CadProgram
    {
        private static int m_lastHwnd = 0x10000;
        private int m_windowState = 1;

        public AcadApplication()
        {
            hwnd = ++m_lastHwnd;
        }

        public int hwnd { get; private set; }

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
            return AddIn(progId);
        }

        public void Quit()
        {
            End();
        }
    }
}
