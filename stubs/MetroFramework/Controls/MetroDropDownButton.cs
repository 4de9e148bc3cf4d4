// Stands in for the MetroFramework WinForms library: MetroDropDownButton, a Button.
using System.Windows.Forms;

namespace MetroFramework.Controls
{
    public class MetroDropDownButton : Button
    {
        public bool UseSelectable
        {
            get { return GetStyle(ControlStyles.Selectable); }
            set { SetStyle(ControlStyles.Selectable, value); }
        }
    }
}
