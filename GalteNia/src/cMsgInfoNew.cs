using System;
using System.Xml;
using ES2_Im_Server;

/// <summary>
/// One message on the wire: the user it comes from (or goes to) and the message itself, as
/// #PACK$&lt;MsgInfoNew&gt;&lt;UserInfo .../&gt;&lt;MsgInfo .../&gt;&lt;/MsgInfoNew&gt;$PACK#.
/// ToXml gives the framed text that SendMsg2Client sends; FromXml reads it, frame or not.
/// </summary>
public class cMsgInfoNew
{
    public const string cstPackHead = "#PACK$";
    public const string cstPackTail = "$PACK#";

    public UserInfo UserInfo = new UserInfo();
    public MsgInfo MsgInfo = new MsgInfo();

    public string ToXml()
    {
        XmlDocument doc = new XmlDocument();
        XmlElement root = doc.CreateElement("MsgInfoNew");
        doc.AppendChild(root);

        XmlElement u = doc.CreateElement("UserInfo");
        u.SetAttribute("SessionId", UserInfo.SessionId ?? "");
        u.SetAttribute("Uid", UserInfo.Uid ?? "");
        u.SetAttribute("Server", UserInfo.Server ?? "");
        u.SetAttribute("Db", UserInfo.Db ?? "");
        u.SetAttribute("ClientIp", UserInfo.ClientIp ?? "");
        u.SetAttribute("ClientPort", UserInfo.ClientPort.ToString());
        u.SetAttribute("UserLogin", UserInfo.UserLogin ?? "");
        u.SetAttribute("UserName", UserInfo.UserName ?? "");
        u.SetAttribute("IsIm", UserInfo.IsIm ? "1" : "0");
        u.SetAttribute("ToJid", UserInfo.ToJid ?? "");
        root.AppendChild(u);

        XmlElement m = doc.CreateElement("MsgInfo");
        m.SetAttribute("ESop", ((int)MsgInfo.ESop).ToString());
        m.SetAttribute("SourceType", ((int)MsgInfo.SourceType).ToString());
        m.SetAttribute("SourceId", MsgInfo.SourceId ?? "");
        m.SetAttribute("FromDisp", MsgInfo.FromDisp ?? "");
        m.SetAttribute("StopSesIds", MsgInfo.StopSesIds ?? "");
        m.InnerText = MsgInfo.Body ?? "";
        root.AppendChild(m);

        return cstPackHead + root.OuterXml + cstPackTail;
    }

    public void FromXml(string xml)
    {
        string s = xml.Trim();
        if (s.StartsWith(cstPackHead)) s = s.Substring(cstPackHead.Length);
        if (s.EndsWith(cstPackTail)) s = s.Substring(0, s.Length - cstPackTail.Length);

        XmlDocument doc = new XmlDocument();
        doc.LoadXml(s);
        XmlElement root = doc.DocumentElement;

        XmlElement u = root["UserInfo"];
        UserInfo = new UserInfo();
        if (u != null)
        {
            UserInfo.SessionId = u.GetAttribute("SessionId");
            UserInfo.Uid = u.GetAttribute("Uid");
            UserInfo.Server = u.GetAttribute("Server");
            UserInfo.Db = u.GetAttribute("Db");
            UserInfo.ClientIp = u.GetAttribute("ClientIp");
            int.TryParse(u.GetAttribute("ClientPort"), out UserInfo.ClientPort);
            UserInfo.UserLogin = u.GetAttribute("UserLogin");
            UserInfo.UserName = u.GetAttribute("UserName");
            UserInfo.IsIm = u.GetAttribute("IsIm") == "1";
            UserInfo.ToJid = u.GetAttribute("ToJid");
        }

        XmlElement m = root["MsgInfo"];
        MsgInfo = new MsgInfo();
        if (m != null)
        {
            int i;
            int.TryParse(m.GetAttribute("ESop"), out i);
            MsgInfo.ESop = (CESEnum_IMesop)i;
            int.TryParse(m.GetAttribute("SourceType"), out i);
            MsgInfo.SourceType = (CESEnum_ImQSourceType)i;
            MsgInfo.SourceId = m.GetAttribute("SourceId");
            MsgInfo.FromDisp = m.GetAttribute("FromDisp");
            MsgInfo.StopSesIds = m.GetAttribute("StopSesIds");
            MsgInfo.Body = m.InnerText;
        }
    }
}
