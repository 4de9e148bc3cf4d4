// Stand-in for IMSYS.frmPub_Login, the IM client's window that the desktop client starts after its
// own sign-in (ModUIPubDef.ImConnnect) and shows from the status bar: it keeps the session it was
// started with and shows who is signed in.
using System.Windows.Forms;
using CLDBCommon;

namespace IMSYS
{
    public class frmPub_Login : Form
    {
        private CESTypeConnState m_oState;
        private readonly Label m_lblUser = new Label() { Dock = DockStyle.Fill };

        public frmPub_Login()
        {
            Text = "IM";
            Controls.Add(m_lblUser);
        }

        /// <summary>Starts the IM session of the client's signed-in user.</summary>
        public bool StartByClient(CESTypeConnState st, string server, string pwd)
        {
            if (st == null || !st.loginInfo.loginOk) return false;
            m_oState = st;
            m_lblUser.Text = st.loginInfo.userName + " @ " + (string.IsNullOrEmpty(server) ? st.server : server);
            return true;
        }

        public void ShowMain(bool hide)
        {
            if (hide) Hide(); else Show();
        }

        public void CloseForm()
        {
            m_oState = null;
            Close();
        }
    }
}
