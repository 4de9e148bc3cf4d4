// Stand-in for ESIMC, the messaging client program: the desktop client hands it its notices as
// XML (<x type="reg|unreg|resend" uid=.. sid=.. esop=.. .../>); it passes each on to the message
// server (GalteNia) as a #PACK$<MsgInfoNew>...$PACK# frame and shows what the server sends
// back in its window (caption "ESIMC", text box "txtX", as the client's ModIm names them) while
// it is open.
// The server is [IM] IMSERVER (default: the server the client signed in to) and IMPORT (default
// 5222) of Server.ini beside the program, [IM] USEIM=1 makes the session an IM one, as the
// client's ReadIni_server reads them. When the server goes (a restart), it connects again and
// registers the session anew.
using System;
using System.IO;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using System.Xml;

public class ESIMC : IDisposable
{
    private const string cstPackHead = "#PACK$";
    private const string cstPackTail = "$PACK#";

    private readonly Form m_fWin = new Form() { Text = "ESIMC", Width = 420, Height = 240, ShowInTaskbar = false };
    private readonly TextBox m_txtX = new TextBox() { Name = "txtX", Multiline = true, ReadOnly = true, ScrollBars = ScrollBars.Vertical, Dock = DockStyle.Fill };
    private TcpClient m_oTcp;
    private string m_sServer;
    /// <summary>The session's registration, sent again when the connection is made anew (the server restarted).</summary>
    private byte[] m_bReg;
    private volatile bool m_bClosed;

    public ESIMC()
    {
        m_fWin.Controls.Add(m_txtX);
        // The window belongs to the thread that made the client's form; notices arrive on the reader's.
        IntPtr h = m_fWin.Handle;
    }

    public void NotifyLogin()
    {
    }

    public void GetMsgFromClient(string xml)
    {
        XmlDocument doc = new XmlDocument();
        doc.LoadXml(xml);
        XmlElement x = doc.DocumentElement;
        string type = x.GetAttribute("type");
        int esop = type == "reg" ? 1 : type == "unreg" ? 2 : int.Parse(x.GetAttribute("esop"));

        XmlDocument f = new XmlDocument();
        XmlElement root = f.CreateElement("MsgInfoNew");
        XmlElement u = f.CreateElement("UserInfo");
        u.SetAttribute("SessionId", x.GetAttribute("sid"));
        u.SetAttribute("Uid", x.GetAttribute("uid"));
        u.SetAttribute("Server", x.GetAttribute("server"));
        u.SetAttribute("Db", x.GetAttribute("db"));
        u.SetAttribute("UserName", x.GetAttribute("uName"));
        u.SetAttribute("IsIm", Ini("USEIM", "0") == "1" ? "1" : "0");
        root.AppendChild(u);
        XmlElement m = f.CreateElement("MsgInfo");
        m.SetAttribute("ESop", esop.ToString());
        m.SetAttribute("SourceId", x.GetAttribute("esRcId"));
        m.SetAttribute("FromDisp", x.GetAttribute("subject"));
        m.SetAttribute("StopSesIds", x.GetAttribute("stopSesIds"));
        m.InnerText = x.GetAttribute("body");
        root.AppendChild(m);
        byte[] b = Encoding.UTF8.GetBytes(cstPackHead + root.OuterXml + cstPackTail);
        m_sServer = x.GetAttribute("server");
        if (esop == 1) m_bReg = b;
        // A server that cannot be reached loses the notice; the next one tries again.
        Send(b);
    }

    /// <summary>Writes a frame; a new connection first registers the session again (its reg frame).</summary>
    private bool Send(byte[] b)
    {
        lock (this)
        {
            try
            {
                if (m_oTcp == null)
                {
                    Connect(m_sServer);
                    if (m_bReg != null && b != m_bReg) m_oTcp.GetStream().Write(m_bReg, 0, m_bReg.Length);
                }
                m_oTcp.GetStream().Write(b, 0, b.Length);
                return true;
            }
            catch (Exception ex) when (ex is SocketException || ex is IOException)
            {
                Dispose(false);
                return false;
            }
        }
    }

    /// <summary>A key of Server.ini's [IM] section beside the program, or def.</summary>
    private static string Ini(string key, string def)
    {
        string file = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Server.ini");
        if (!File.Exists(file)) return def;
        bool inIm = false;
        foreach (string l in File.ReadAllLines(file))
        {
            string s = l.Trim();
            if (s.StartsWith("[")) inIm = s.Equals("[IM]", StringComparison.OrdinalIgnoreCase);
            else if (inIm && s.StartsWith(key + "=", StringComparison.OrdinalIgnoreCase) && s.Length > key.Length + 1)
                return s.Substring(key.Length + 1).Trim();
        }
        return def;
    }

    private void Connect(string server)
    {
        m_oTcp = new TcpClient();
        m_oTcp.Connect(Ini("IMSERVER", server), int.Parse(Ini("IMPORT", "5222")));
        Thread t = new Thread(Read) { IsBackground = true };
        t.Start(m_oTcp);
    }

    /// <summary>
    /// Cuts the server's frames from the stream and shows each notice. When the server goes (it
    /// restarted) the client connects again every 2 s and registers anew, unless the server ended
    /// this session (esopSesTerminate, esopSessionTimeout, esopTerminateIP).
    /// </summary>
    private void Read(object tcp)
    {
        NetworkStream stream = ((TcpClient)tcp).GetStream();
        byte[] buf = new byte[65536];
        string data = "";
        int n;
        bool ended = false;
        try
        {
            while ((n = stream.Read(buf, 0, buf.Length)) > 0)
            {
                data += Encoding.UTF8.GetString(buf, 0, n);
                int end;
                while ((end = data.IndexOf(cstPackTail)) >= 0)
                {
                    int start = data.IndexOf(cstPackHead);
                    string frame = data.Substring(start + cstPackHead.Length, end - start - cstPackHead.Length);
                    data = data.Substring(end + cstPackTail.Length);
                    XmlDocument d = new XmlDocument();
                    d.LoadXml(frame);
                    ended = Array.IndexOf(new[] { "6", "8", "9" }, d.DocumentElement["MsgInfo"].GetAttribute("ESop")) >= 0;
                    if (!m_fWin.IsDisposed) m_fWin.BeginInvoke(new Action<string>(Show), frame);
                }
            }
        }
        catch (Exception)
        {
        }
        lock (this)
        {
            if (m_oTcp != tcp) return;
            Dispose(false);
        }
        while (!ended && !m_bClosed && m_bReg != null && !Reconnect())
            Thread.Sleep(2000);
    }

    /// <summary>True once a connection stands: the one another notice made meanwhile, or a new one with the session registered.</summary>
    private bool Reconnect()
    {
        lock (this) return m_oTcp != null || Send(m_bReg);
    }

    private void Show(string frame)
    {
        XmlDocument doc = new XmlDocument();
        doc.LoadXml(frame);
        XmlElement m = doc.DocumentElement["MsgInfo"];
        m_txtX.AppendText(DateTime.Now.ToString("HH:mm:ss") + " [" + m.GetAttribute("ESop") + "/" + m.GetAttribute("SourceType") + "] "
            + m.GetAttribute("FromDisp") + ": " + m.InnerText + Environment.NewLine);
        if (!m_fWin.Visible) m_fWin.Show();
    }

    public void Dispose()
    {
        Dispose(true);
    }

    private void Dispose(bool closeWin)
    {
        if (closeWin) m_bClosed = true;
        if (m_oTcp != null) m_oTcp.Close();
        m_oTcp = null;
        if (closeWin) m_fWin.Close();
    }
}
