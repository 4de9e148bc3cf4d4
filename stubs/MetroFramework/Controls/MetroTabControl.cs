// Stands in for the MetroFramework WinForms library: MetroTabControl, a TabControl drawing its own tab headers.
using System.Drawing;
using System.Windows.Forms;

namespace MetroFramework.Controls
{
    public class MetroTabControl : TabControl
    {
        private bool isUnderLineStyle;
        private ContentAlignment textAlign = ContentAlignment.MiddleLeft;

        public MetroTabControl()
        {
            DrawMode = TabDrawMode.OwnerDrawFixed;
        }

        public bool UseSelectable
        {
            get { return GetStyle(ControlStyles.Selectable); }
            set { SetStyle(ControlStyles.Selectable, value); }
        }

        /// <summary>Marks the selected tab with a line in the style colour under its header.</summary>
        public bool IsUnderLineStyle
        {
            get { return isUnderLineStyle; }
            set { isUnderLineStyle = value; Invalidate(); }
        }

        /// <summary>Where each header's text sits in its tab.</summary>
        public ContentAlignment TextAlign
        {
            get { return textAlign; }
            set { textAlign = value; Invalidate(); }
        }

        protected override void OnDrawItem(DrawItemEventArgs e)
        {
            Rectangle r = GetTabRect(e.Index);
            bool selected = e.Index == SelectedIndex;
            Color style = MetroPaint.StyleColor(MetroColorStyle.Blue);
            e.Graphics.FillRectangle(SystemBrushes.Control, r);
            TextRenderer.DrawText(e.Graphics, TabPages[e.Index].Text, Font, r,
                selected ? style : MetroPaint.ForeColor(MetroThemeStyle.Light), Flags(textAlign));
            if (isUnderLineStyle && selected)
            {
                using (SolidBrush b = new SolidBrush(style))
                {
                    e.Graphics.FillRectangle(b, r.Left, r.Bottom - 3, r.Width, 3);
                }
            }
            base.OnDrawItem(e);
        }

        private static TextFormatFlags Flags(ContentAlignment align)
        {
            TextFormatFlags f = TextFormatFlags.SingleLine | TextFormatFlags.EndEllipsis;
            switch (align)
            {
                case ContentAlignment.TopLeft: return f | TextFormatFlags.Top | TextFormatFlags.Left;
                case ContentAlignment.TopCenter: return f | TextFormatFlags.Top | TextFormatFlags.HorizontalCenter;
                case ContentAlignment.TopRight: return f | TextFormatFlags.Top | TextFormatFlags.Right;
                case ContentAlignment.MiddleCenter: return f | TextFormatFlags.VerticalCenter | TextFormatFlags.HorizontalCenter;
                case ContentAlignment.MiddleRight: return f | TextFormatFlags.VerticalCenter | TextFormatFlags.Right;
                case ContentAlignment.BottomLeft: return f | TextFormatFlags.Bottom | TextFormatFlags.Left;
                case ContentAlignment.BottomCenter: return f | TextFormatFlags.Bottom | TextFormatFlags.HorizontalCenter;
                case ContentAlignment.BottomRight: return f | TextFormatFlags.Bottom | TextFormatFlags.Right;
                default: return f | TextFormatFlags.VerticalCenter | TextFormatFlags.Left;
            }
        }
    }
}
