using System.Windows.Forms;

/// <summary>
/// Base of the program's windows.
/// </summary>
public class baseForm : Form
{
    public baseForm() : base()
    {
    }
}
