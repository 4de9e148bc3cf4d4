/*
 * Holds one sync message (operation, database, sub-server identity, error text and a nested
 * distribution-server record) and converts it to and from an XML string. ToXml writes the message
 * fields as attributes of one element, with the DistServer fields on a child element. FromXml
 * parses a string and reads the same fields back through Pubfunc.getNodeAttr.
 */
using System;
using System.Xml;

public class SyncMsg
{
	/// <summary>
	/// Created up front so that ToXml can read its properties on a freshly built message.
	/// </summary>
	public DistServer DistServer = new DistServer();

	public string Db;

	public string ClientIp;

	public int ClientPort;

	public CESEnum_Syncop Op;

	public string SubServerName;

	public string SubServerNo;

	public string Err;

	/// <summary>
	/// ToXml uses this document to create elements. FromXml loads into it, replacing whatever it
	/// held before.
	/// </summary>
	private XmlDocument m_oXml = new XmlDocument();

	public string Addr()
	{
		return this.ClientIp + "" + this.ClientPort;
	}

	public string ToXml()
	{
		XmlElement xmlElement = this.m_oXml.CreateElement("");
		// Op is written as its integer value, which FromXml casts back to the enum.
		xmlElement.SetAttribute("", ((int)this.Op).ToString());
		xmlElement.SetAttribute("", this.Db);
		xmlElement.SetAttribute("", this.SubServerName);
		xmlElement.SetAttribute("", this.SubServerNo);
		xmlElement.SetAttribute("", this.Err);
		XmlElement distServerElement = this.m_oXml.CreateElement("");
		distServerElement.SetAttribute("", this.DistServer.DistServerName);
		distServerElement.SetAttribute("", this.DistServer.DistServerIp);
		distServerElement.SetAttribute("", this.DistServer.DistServerPort.ToString());
		distServerElement.SetAttribute("", this.DistServer.WinLogin);
		distServerElement.SetAttribute("", this.DistServer.WinPwd);
		distServerElement.SetAttribute("", this.DistServer.RootPath);
		xmlElement.AppendChild(distServerElement);
		// The element is never attached to m_oXml, so only this element and its child are
		// serialised.
		return xmlElement.OuterXml;
	}

	public bool FromXml(string s)
	{
		// Null or empty input returns false and leaves every field unchanged.
		if (string.IsNullOrEmpty(s))
		{
			return false;
		}
		try
		{
			// A parse failure is rethrown to the caller rather than returned as false.
			this.m_oXml.LoadXml(s);
		}
		catch (Exception e)
		{
			throw e;
		}
		XmlElement documentElement = this.m_oXml.DocumentElement;
		// A new instance ensures no values from an earlier message remain.
		this.DistServer = new DistServer();
		XmlElement distServerElement = (XmlElement)documentElement.SelectSingleNode("");
		this.Op = (CESEnum_Syncop)Pubfunc.getNodeAttr(documentElement, "", 0);
		this.Db = Pubfunc.getNodeAttr(documentElement, "", "");
		this.SubServerName = Pubfunc.getNodeAttr(documentElement, "", "");
		this.SubServerNo = Pubfunc.getNodeAttr(documentElement, "", "");
		this.Err = Pubfunc.getNodeAttr(documentElement, "", "");
		this.DistServer.DistServerName = Pubfunc.getNodeAttr(distServerElement, "", "");
		this.DistServer.DistServerIp = Pubfunc.getNodeAttr(distServerElement, "", "");
		this.DistServer.DistServerPort = Pubfunc.getNodeAttr(distServerElement, "", 0);
		this.DistServer.WinLogin = Pubfunc.getNodeAttr(distServerElement, "", "");
		this.DistServer.WinPwd = Pubfunc.getNodeAttr(distServerElement, "", "");
		this.DistServer.RootPath = Pubfunc.getNodeAttr(distServerElement, "", "");
		return true;
	}
}
