// Stands in for the MetroFramework WinForms library: MetroPanel, a Panel with the theme's background.
using System.Drawing;
using System.Windows.Forms;

namespace MetroFramework.Controls
{
    public class MetroPanel : Panel
    {
        private bool useCustomBackColor;

        // Metro draws its own scroll bars; the WinForms ones here keep the system look, so these are kept only.
        public bool HorizontalScrollbarBarColor { get; set; } = true;
        public bool HorizontalScrollbarHighlightOnWheel { get; set; }
        public int HorizontalScrollbarSize { get; set; } = 10;
        public bool VerticalScrollbarBarColor { get; set; } = true;
        public bool VerticalScrollbarHighlightOnWheel { get; set; }
        public int VerticalScrollbarSize { get; set; } = 10;

        /// <summary>Without it the panel keeps the theme's background, whatever BackColor is set.</summary>
        public bool UseCustomBackColor
        {
            get { return useCustomBackColor; }
            set { useCustomBackColor = value; Invalidate(true); }
        }

        public override Color BackColor
        {
            get { return useCustomBackColor ? base.BackColor : MetroPaint.BackColor(MetroThemeStyle.Light); }
            set { base.BackColor = value; }
        }
    }
}
