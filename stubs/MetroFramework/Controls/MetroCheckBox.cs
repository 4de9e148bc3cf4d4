// Stands in for the MetroFramework WinForms library: MetroCheckBox, a CheckBox with Metro font sizes.
using System.Windows.Forms;

namespace MetroFramework.Controls
{
    public class MetroCheckBox : CheckBox
    {
        private MetroCheckBoxSize fontSize = MetroCheckBoxSize.Medium;

        public bool UseSelectable
        {
            get { return GetStyle(ControlStyles.Selectable); }
            set { SetStyle(ControlStyles.Selectable, value); }
        }

        public MetroCheckBoxSize FontSize
        {
            get { return fontSize; }
            set { fontSize = value; Font = MetroPaint.Sized(Font, value == MetroCheckBoxSize.Small); }
        }
    }
}
