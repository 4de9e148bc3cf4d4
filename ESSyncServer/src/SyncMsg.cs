using System;
using System.Xml;

public class SyncMsg
{
	public DistServer DistServer = new DistServer();

	public string Db;

	public string ClientIp;

	public int ClientPort;

	public CESEnum_Syncop Op;

	public string SubServerName;

	public string SubServerNo;

	public string Err;

	private XmlDocument m_oXml = new XmlDocument();

	public string Addr()
	{
		return this.ClientIp + "" + this.ClientPort;
	}

	public string ToXml()
	{
		XmlElement xmlElement = this.m_oXml.CreateElement("");
		xmlElement.SetAttribute("", ((int)this.Op).ToString());
		xmlElement.SetAttribute("", this.Db);
		xmlElement.SetAttribute("", this.SubServerName);
		xmlElement.SetAttribute("", this.SubServerNo);
		xmlElement.SetAttribute("", this.Err);
		XmlElement xmlElement2 = this.m_oXml.CreateElement("");
		xmlElement2.SetAttribute("", this.DistServer.DistServerName);
		xmlElement2.SetAttribute("", this.DistServer.DistServerIp);
		xmlElement2.SetAttribute("", this.DistServer.DistServerPort.ToString());
		xmlElement2.SetAttribute("", this.DistServer.WinLogin);
		xmlElement2.SetAttribute("", this.DistServer.WinPwd);
		xmlElement2.SetAttribute("", this.DistServer.RootPath);
		xmlElement.AppendChild(xmlElement2);
		return xmlElement.OuterXml;
	}

	public bool FromXml(string s)
	{
		if (string.IsNullOrEmpty(s))
		{
			return false;
		}
		try
		{
			this.m_oXml.LoadXml(s);
		}
		catch (Exception e)
		{
			throw e;
		}
		XmlElement documentElement = this.m_oXml.DocumentElement;
		this.DistServer = new DistServer();
		XmlElement xmlElement2 = (XmlElement)documentElement.SelectSingleNode("");
		this.Op = (CESEnum_Syncop)Pubfunc.getNodeAttr(documentElement, "", 0);
		this.Db = Pubfunc.getNodeAttr(documentElement, "", "");
		this.SubServerName = Pubfunc.getNodeAttr(documentElement, "", "");
		this.SubServerNo = Pubfunc.getNodeAttr(documentElement, "", "");
		this.Err = Pubfunc.getNodeAttr(documentElement, "", "");
		this.DistServer.DistServerName = Pubfunc.getNodeAttr(xmlElement2, "", "");
		this.DistServer.DistServerIp = Pubfunc.getNodeAttr(xmlElement2, "", "");
		this.DistServer.DistServerPort = Pubfunc.getNodeAttr(xmlElement2, "", 0);
		this.DistServer.WinLogin = Pubfunc.getNodeAttr(xmlElement2, "", "");
		this.DistServer.WinPwd = Pubfunc.getNodeAttr(xmlElement2, "", "");
		this.DistServer.RootPath = Pubfunc.getNodeAttr(xmlElement2, "", "");
		return true;
	}
}
