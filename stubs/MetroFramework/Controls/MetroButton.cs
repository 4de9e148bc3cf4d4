// Stands in for the MetroFramework WinForms library: MetroButton, a Button that can be highlighted.
using System.Drawing;
using System.Windows.Forms;

namespace MetroFramework.Controls
{
    public class MetroButton : Button
    {
        private bool highlight;

        public bool UseSelectable
        {
            get { return GetStyle(ControlStyles.Selectable); }
            set { SetStyle(ControlStyles.Selectable, value); }
        }

        /// <summary>Draws the button with a border in the style colour (the default button of a dialog).</summary>
        public bool Highlight
        {
            get { return highlight; }
            set { highlight = value; Invalidate(); }
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (!highlight) return;
            using (Pen pen = new Pen(MetroPaint.StyleColor(MetroColorStyle.Blue), 2))
            {
                e.Graphics.DrawRectangle(pen, 1, 1, Width - 2, Height - 2);
            }
        }
    }
}
