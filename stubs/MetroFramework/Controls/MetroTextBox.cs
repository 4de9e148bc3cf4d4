// Stands in for the MetroFramework WinForms library: MetroTextBox, a TextBox carrying its custom button.
using System.Drawing;
using System.Windows.Forms;

namespace MetroFramework.Controls
{
    public class MetroTextBox : TextBox
    {
        private MetroTextBoxSize fontSize = MetroTextBoxSize.Medium;
        private readonly MetroTextButton customButton = new MetroTextButton();

        public MetroTextBox()
        {
            customButton.Visible = false;
            Controls.Add(customButton);
        }

        /// <summary>The button shown inside the box, at its right edge, once made visible.</summary>
        public MetroTextButton CustomButton
        {
            get { return customButton; }
        }

        public bool UseSelectable
        {
            get { return GetStyle(ControlStyles.Selectable); }
            set { SetStyle(ControlStyles.Selectable, value); }
        }

        public Color WaterMarkColor { get; set; } = Color.FromArgb(109, 109, 109);

        public Font WaterMarkFont { get; set; }

        public MetroTextBoxSize FontSize
        {
            get { return fontSize; }
            set { fontSize = value; Font = MetroPaint.Sized(Font, value == MetroTextBoxSize.Small); }
        }

        protected override void OnLayout(LayoutEventArgs levent)
        {
            base.OnLayout(levent);
            int side = System.Math.Min(ClientSize.Height, 23) - 2;
            customButton.Bounds = new Rectangle(ClientSize.Width - side - 1, 1, side, side);
        }

        public class MetroTextButton : Button
        {
            private MetroColorStyle style = MetroColorStyle.Blue;
            private MetroThemeStyle theme = MetroThemeStyle.Light;

            public MetroTextButton()
            {
                FlatStyle = FlatStyle.Flat;
                ApplyColors();
            }

            public MetroColorStyle Style
            {
                get { return style; }
                set { style = value; ApplyColors(); }
            }

            public MetroThemeStyle Theme
            {
                get { return theme; }
                set { theme = value; ApplyColors(); }
            }

            public bool UseSelectable
            {
                get { return GetStyle(ControlStyles.Selectable); }
                set { SetStyle(ControlStyles.Selectable, value); }
            }

            private void ApplyColors()
            {
                BackColor = MetroPaint.BackColor(theme);
                FlatAppearance.BorderColor = MetroPaint.StyleColor(style);
                FlatAppearance.MouseOverBackColor = MetroPaint.StyleColor(style);
            }
        }
    }
}
