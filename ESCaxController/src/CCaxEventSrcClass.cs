using System.Runtime.InteropServices;

namespace CesCaxEventSrc
{
    public delegate void ClickMenuEventHandler(string handleOfCaxApp, string filePathName, string menuClicked);
    public delegate void AppQuitEventHandler(string handleOfCaxApp);
    public delegate void FileNewEventHandler(string handleOfCaxApp);
    public delegate void FileOpenEventHandler(string handleOfCaxApp, string filePathName);

    /// <summary>
    /// Event source handed to the CAD add-in (SetEventSrc): the add-in calls the Fire* methods when
    /// the user clicks one of its menu items, quits the CAD program or opens or creates a drawing,
    /// and the controller factory hears the events.
    /// </summary>
    [ComVisible(true)]
    public class CCaxEventSrcClass
    {
        public event ClickMenuEventHandler ClickMenu;
        public event AppQuitEventHandler AppQuit;
        public event FileNewEventHandler FileNew;
        public event FileOpenEventHandler FileOpen;

        public void FireClickMenu(string handleOfCaxApp, string filePathName, string menuClicked)
        {
            ClickMenu(handleOfCaxApp, filePathName, menuClicked);
        }

        public void FireAppQuit(string handleOfCaxApp)
        {
            AppQuit(handleOfCaxApp);
        }

        public void FireFileNew(string handleOfCaxApp)
        {
            FileNew(handleOfCaxApp);
        }

        public void FireFileOpen(string handleOfCaxApp, string filePathName)
        {
            FileOpen(handleOfCaxApp, filePathName);
        }
    }
}
