// Stands in for the MetroFramework WinForms library: DpiHelper reads the screen resolution of a control.
using System.Drawing;
using System.Windows.Forms;

namespace MetroFramework
{
    public static class DpiHelper
    {
        /// <summary>Dots per inch (X, Y) of the display the control draws on; creates its handle.</summary>
        public static PointF GetDpi(Control control)
        {
            using (Graphics g = control.CreateGraphics())
            {
                return new PointF(g.DpiX, g.DpiY);
            }
        }
    }
}
