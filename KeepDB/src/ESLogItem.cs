/*
 * Carries one log entry: public properties over private backing fields for the entry's ids,
 * operation time, session, user, client machine, function, description, related record ids,
 * application, agent, date parts and SQL text. The main constructor fills the function name,
 * description, application number, log type and SQL text, converting the two enums to ints. The
 * parameterless one leaves every field at its default. When an item is passed to ESLogRepo.Add,
 * only LogType, FuncName, OpDesc, RtId, RcId, WiId and SqlStmt are copied from it; the session,
 * user, client, agent, application number and time come from the connection state.
 */
using System;

public class ESLogItem
{
    private string m_LogId;
    private int m_LogType;
    private DateTime m_OpTime;
    private string m_SesId;
    private string m_UserId;
    private string m_UserLogin;
    private string m_UserName;
    private string m_Computer;
    private string m_Ip;
    private string m_FuncName;
    private string m_OpDesc;
    private string m_RtId;
    private string m_RtName;
    private string m_RcId;
    private string m_WiId;
    private int m_AppNo;
    private string m_AppName;
    private string m_AgentId;
    private string m_AgentLogin;
    private string m_AgentName;
    /// <summary>
    /// ESLogRepo registers Yy, Mm and Dd columns, but Add does not copy these three values from the
    /// item.
    /// </summary>
    private int m_YY;
    private int m_MM;
    private int m_DD;
    private string m_SqlStmt;

    public string LogId
    {
        get { return m_LogId; }
        set { m_LogId = value; }
    }

    public int LogType
    {
        get { return m_LogType; }
        set { m_LogType = value; }
    }

    public DateTime OpTime
    {
        get { return m_OpTime; }
        set { m_OpTime = value; }
    }

    public string SesId
    {
        get { return m_SesId; }
        set { m_SesId = value; }
    }

    public string UserId
    {
        get { return m_UserId; }
        set { m_UserId = value; }
    }

    public string UserLogin
    {
        get { return m_UserLogin; }
        set { m_UserLogin = value; }
    }

    public string UserName
    {
        get { return m_UserName; }
        set { m_UserName = value; }
    }

    public string Computer
    {
        get { return m_Computer; }
        set { m_Computer = value; }
    }

    public string Ip
    {
        get { return m_Ip; }
        set { m_Ip = value; }
    }

    public string FuncName
    {
        get { return m_FuncName; }
        set { m_FuncName = value; }
    }

    public string OpDesc
    {
        get { return m_OpDesc; }
        set { m_OpDesc = value; }
    }

    public string RtId
    {
        get { return m_RtId; }
        set { m_RtId = value; }
    }

    public string RtName
    {
        get { return m_RtName; }
        set { m_RtName = value; }
    }

    public string RcId
    {
        get { return m_RcId; }
        set { m_RcId = value; }
    }

    public string WiId
    {
        get { return m_WiId; }
        set { m_WiId = value; }
    }

    public int AppNo
    {
        get { return m_AppNo; }
        set { m_AppNo = value; }
    }

    public string AppName
    {
        get { return m_AppName; }
        set { m_AppName = value; }
    }

    public string AgentId
    {
        get { return m_AgentId; }
        set { m_AgentId = value; }
    }

    public string AgentLogin
    {
        get { return m_AgentLogin; }
        set { m_AgentLogin = value; }
    }

    public string AgentName
    {
        get { return m_AgentName; }
        set { m_AgentName = value; }
    }

    public int YY
    {
        get { return m_YY; }
        set { m_YY = value; }
    }

    public int MM
    {
        get { return m_MM; }
        set { m_MM = value; }
    }

    public int DD
    {
        get { return m_DD; }
        set { m_DD = value; }
    }

    public string SqlStmt
    {
        get { return m_SqlStmt; }
        set { m_SqlStmt = value; }
    }

    /// <summary>
    /// Auto-property with no backing field; ESLogRepo registers a LoginTypeDesc column but does not
    /// fill it from an item when adding.
    /// </summary>
    public string LoginTypeDesc
    {
        get;
        set;
    }

    /// <summary>
    /// OpDesc must not be null for ESLogRepo.Add, which reads its Length. With the defaults the
    /// entry is an ExcelClient UserOperation with an empty SQL text, and an empty SqlStmt is stored
    /// as a null column value.
    /// </summary>
    public ESLogItem (string funcName, string opDesc, CESEnum_AppNo appNo= CESEnum_AppNo.ExcelClient, CESEnum_LogType logType = CESEnum_LogType.UserOperation, string sqlStmt = "")
    {
        FuncName = funcName;
        OpDesc = opDesc;
        AppNo = (int)appNo;
        LogType = (int)logType;
        SqlStmt = sqlStmt;
    }

    /// <summary>
    /// Leaves OpDesc null, so an item built this way needs OpDesc set before it goes to
    /// ESLogRepo.Add.
    /// </summary>
    public ESLogItem()
    {
    }
}
