// Stands in for the MetroFramework WinForms library: the colours and font sizes its controls draw with.
using System.Drawing;

namespace MetroFramework
{
    internal static class MetroPaint
    {
        public static Color StyleColor(MetroColorStyle style)
        {
            switch (style)
            {
                case MetroColorStyle.Green: return Color.FromArgb(0, 177, 89);
                case MetroColorStyle.Gray: return Color.FromArgb(85, 85, 85);
                default: return Color.FromArgb(0, 174, 219);
            }
        }

        public static Color BackColor(MetroThemeStyle theme)
        {
            return Color.White;
        }

        public static Color ForeColor(MetroThemeStyle theme)
        {
            return Color.Black;
        }

        // Metro sizes its text in pixels: small 12, medium 14.
        public static Font Sized(Font font, bool small)
        {
            return new Font(font.FontFamily, small ? 12f : 14f, font.Style, GraphicsUnit.Pixel);
        }
    }
}
