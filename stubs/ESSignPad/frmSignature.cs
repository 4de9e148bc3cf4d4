// Stand-in for ESSignPad's signature dialogs (frmSignature, and frmHWSignPad of the handwriting
// pad): no pad is here, so the signature is drawn with the mouse and saved as a bitmap.
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Windows.Forms;

namespace ESSignPad
{
    public class frmSignature : Form
    {
        private readonly Bitmap m_oBmp = new Bitmap(400, 200);
        private readonly PictureBox pic = new PictureBox { Dock = DockStyle.Fill, BackColor = Color.White };
        private Point m_oLast;
        private bool m_bDrawn;

        public frmSignature()
        {
            Text = "签名";
            ClientSize = new Size(400, 240);
            using (Graphics g = Graphics.FromImage(m_oBmp)) g.Clear(Color.White);
            pic.Image = m_oBmp;
            pic.MouseDown += (s, e) => m_oLast = e.Location;
            pic.MouseMove += (s, e) =>
            {
                if (e.Button != MouseButtons.Left) return;
                using (Graphics g = Graphics.FromImage(m_oBmp)) g.DrawLine(new Pen(Color.Black, 2), m_oLast, e.Location);
                m_oLast = e.Location;
                m_bDrawn = true;
                pic.Invalidate();
            };
            Button ok = new Button { Text = "确定", Dock = DockStyle.Bottom, DialogResult = DialogResult.OK };
            Controls.Add(pic);
            Controls.Add(ok);
        }

        /// <summary>True when a signature was drawn and saved to path.</summary>
        public bool showAndReturn(string path)
        {
            if (ShowDialog() != DialogResult.OK || !m_bDrawn) return false;
            Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(path)));
            m_oBmp.Save(path, ImageFormat.Bmp);
            return true;
        }
    }

    public class frmHWSignPad : frmSignature
    {
    }
}
