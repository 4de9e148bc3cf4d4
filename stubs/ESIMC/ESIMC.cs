// Stand-in for ESIMC, the messaging client program: the desktop client hands it its notices as
// XML (<x type="reg|unreg|resend" uid=.. sid=.. esop=.. .../>) to pass on to the message server.
// It keeps the notices in order and tracks whether the session is registered.
using System;
using System.Collections.Generic;
using System.Xml;

public class ESIMC : IDisposable
{
    /// <summary>The notices received, oldest first.</summary>
    public readonly List<string> Messages = new List<string>();

    /// <summary>The session id registered by the last "reg" notice, "" after "unreg".</summary>
    public string RegisteredSesId { get; private set; } = "";

    public bool LoggedIn { get; private set; }

    public void NotifyLogin()
    {
        LoggedIn = true;
    }

    public void GetMsgFromClient(string xml)
    {
        XmlDocument doc = new XmlDocument();
        doc.LoadXml(xml);
        string type = doc.DocumentElement.GetAttribute("type");
        if (type == "reg") RegisteredSesId = doc.DocumentElement.GetAttribute("sid");
        else if (type == "unreg")
        {
            RegisteredSesId = "";
            LoggedIn = false;
        }
        Messages.Add(xml);
    }

    public void Dispose()
    {
        LoggedIn = false;
        Messages.Clear();
    }
}
