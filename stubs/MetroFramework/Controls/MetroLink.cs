// Stands in for the MetroFramework WinForms library: MetroLink, a flat Button drawn as a link.
using System.Drawing;
using System.Windows.Forms;

namespace MetroFramework.Controls
{
    public class MetroLink : Button
    {
        private MetroLinkWeight fontWeight = MetroLinkWeight.Regular;
        private bool useCustomBackColor;
        private bool useStyleColors;

        public MetroLink()
        {
            FlatStyle = FlatStyle.Flat;
            FlatAppearance.BorderSize = 0;
        }

        public bool UseSelectable
        {
            get { return GetStyle(ControlStyles.Selectable); }
            set { SetStyle(ControlStyles.Selectable, value); }
        }

        public MetroLinkWeight FontWeight
        {
            get { return fontWeight; }
            set
            {
                fontWeight = value;
                Font = new Font(Font, value == MetroLinkWeight.Bold ? Font.Style | FontStyle.Bold : Font.Style & ~FontStyle.Bold);
            }
        }

        /// <summary>Without it the link keeps the theme's background, whatever BackColor is set.</summary>
        public bool UseCustomBackColor
        {
            get { return useCustomBackColor; }
            set { useCustomBackColor = value; Invalidate(); }
        }

        /// <summary>Draws the text in the style colour instead of ForeColor.</summary>
        public bool UseStyleColors
        {
            get { return useStyleColors; }
            set { useStyleColors = value; Invalidate(); }
        }

        public override Color BackColor
        {
            get { return useCustomBackColor ? base.BackColor : MetroPaint.BackColor(MetroThemeStyle.Light); }
            set { base.BackColor = value; }
        }

        public override Color ForeColor
        {
            get { return useStyleColors ? MetroPaint.StyleColor(MetroColorStyle.Blue) : base.ForeColor; }
            set { base.ForeColor = value; }
        }
    }
}
