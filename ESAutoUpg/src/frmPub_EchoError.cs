using System;
using System.Drawing;
using System.Windows.Forms;

/// <summary>
/// Shows an error: its number, description and source, closed with OK.
/// </summary>
public class frmPub_EchoError : baseForm
{
    private Label lblDesc;
    private Label lblSource;
    private Button btnOK;

    public frmPub_EchoError() : base()
    {
        lblDesc = new Label { Location = new Point(12, 12), Size = new Size(400, 80) };
        lblSource = new Label { Location = new Point(12, 96), Size = new Size(400, 20) };
        btnOK = new Button { Text = "OK", DialogResult = DialogResult.OK, Location = new Point(337, 124) };
        Controls.AddRange(new Control[] { lblDesc, lblSource, btnOK });
        AcceptButton = btnOK;
        ClientSize = new Size(424, 160);
        FormBorderStyle = FormBorderStyle.FixedDialog;
        MaximizeBox = false;
        MinimizeBox = false;
        StartPosition = FormStartPosition.CenterParent;
    }

    public DialogResult ShowAndReturn(Form parent, int errNumber, string errDesc, string errSource)
    {
        Text = Application.ProductName;
        lblDesc.Text = errDesc;
        lblSource.Text = errSource;
        return parent == null ? ShowDialog() : ShowDialog(parent);
    }
}
