// Stand-in for ESIMC, the messaging client program: the desktop client hands it its notices as
// XML (<x type="reg|unreg|resend" uid=.. sid=.. esop=.. .../>) to pass on to the message server.
// No messaging client runs here: each notice is read, as the program reads it, and goes no further.
using System;
using System.Xml;

public class ESIMC : IDisposable
{
    public void NotifyLogin()
    {
    }

    public void GetMsgFromClient(string xml)
    {
        new XmlDocument().LoadXml(xml);
    }

    public void Dispose()
    {
    }
}
