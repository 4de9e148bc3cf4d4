// Stands in for the MetroFramework WinForms library: MetroLabel, a Label with Metro font sizes and theme colour.
using System.Drawing;
using System.Windows.Forms;

namespace MetroFramework.Controls
{
    public class MetroLabel : Label
    {
        private MetroLabelSize fontSize = MetroLabelSize.Medium;
        private bool wrapToLine;
        private bool useCustomForeColor;

        public MetroLabelSize FontSize
        {
            get { return fontSize; }
            set { fontSize = value; Font = MetroPaint.Sized(Font, value == MetroLabelSize.Small); }
        }

        /// <summary>An auto-sized label breaks its text into lines at its parent's right edge.</summary>
        public bool WrapToLine
        {
            get { return wrapToLine; }
            set { wrapToLine = value; if (AutoSize) Size = PreferredSize; }
        }

        /// <summary>Without it the label keeps the theme's text colour, whatever ForeColor is set.</summary>
        public bool UseCustomForeColor
        {
            get { return useCustomForeColor; }
            set { useCustomForeColor = value; Invalidate(); }
        }

        public override Color ForeColor
        {
            get { return useCustomForeColor ? base.ForeColor : MetroPaint.ForeColor(MetroThemeStyle.Light); }
            set { base.ForeColor = value; }
        }

        public override Size GetPreferredSize(Size proposedSize)
        {
            if (wrapToLine && Parent != null)
            {
                int room = Parent.ClientSize.Width - Left - Padding.Horizontal;
                if (room > 0) proposedSize = new Size(room, 0);
            }
            return base.GetPreferredSize(proposedSize);
        }

        protected override void OnParentChanged(System.EventArgs e)
        {
            base.OnParentChanged(e);
            if (wrapToLine && AutoSize) Size = PreferredSize;
        }
    }
}
