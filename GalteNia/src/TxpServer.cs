/*
 * Holds one client session's identity and network address and derives lookup strings from it: a
 * host:port address, a composite identifier, and a case-insensitive per-user key. MsgInfo carries
 * one message's body with its operation, source type and sender.
 */
using System;


public class UserInfo
{

    //会话工号
   public  string SessionId;
 

	//用户id
	public string 	Uid;
 	//服务端site_no
	public string 	Server;
 	//db
	public string 	Db;
 	//客户端IP
	public string ClientIp;
 	//客户机PORT
	public int 	ClientPort;
	//用户登录名，比如手机号
	public string 	UserLogin;
 	//用户名称
	public string 	UserName;

    public bool IsIm;

    public string ToJid;

    public string Addr(){
        return ClientIp + ":" + ClientPort;
    }

      public string  Jid()
      {
          return Uid + "@" + Server + "." + Db + "/" + SessionId + "@" + ClientIp + "/" + ClientPort;
      }
    public string  UserKey()
      {
        // The session and address are left out, so every session of one user yields the same key,
        // and lowercasing makes "U1" with "DB" give "u1:db".
        return (Uid + ":" + Db).ToLower();
      }

    public UserInfo()
    {

    }
    /// <summary>
    /// ToJid is not set here and stays null until it is assigned.
    /// </summary>
    public UserInfo(string sessionId,
	string uid,
	string server,
	string db,
	string clientIp,
	int    clientPort,
	string userLogin,
	string userName, 
    bool isIm)
    {

        SessionId = sessionId;
        Uid = uid;
        Server = server;
        Db = db;
        ClientIp =clientIp ;
        ClientPort = clientPort;
        UserLogin = userLogin;
        UserName = userName;
        IsIm = isIm;
    }

}
public class MsgInfo
{
    //消息内容
    public string Body;
    //消息类型
    public CESEnum_IMesop ESop;
    //通知 :停止通知其它会话
    public string StopSesIds;
    //消息类型： 推送查看停止推送获取下一条，该新的消息，主动SNS方式查询，清除通知红点
    public CESEnum_ImQSourceType SourceType;
    //发生人
    public string     SourceId;
    //显示名称
    public string FromDisp;


}
