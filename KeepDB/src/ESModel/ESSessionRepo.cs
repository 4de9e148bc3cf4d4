using System;
using CLDBCommon;

/// <summary>
/// The sessions of the application (ES_Session).
/// </summary>
public class ESSessionRepo : ESRepoBase
{
    /// <summary>The open sessions of the application appNo.</summary>
    public ESSessions GetList(int appNo)
    {
        try
        {
            ESSessions l = new ESSessions();
            using (IESRecordset rs = m_oDba.ExecQuery("select s.SesId as Id,u.UserName,s.Computer,s.Ip,s.LoginTime as BeginTime from ES_Session s left join ES_User u on u.UserId=s.UserId where s.EndTime is null and s.AppNo=? order by s.LoginTime",
                ESUserRepo.Pars("AppNo", ESDataTypes.ESDtInt4, appNo)))
            {
                for (; !rs.eof; rs.MoveNext()) l.Add(ESModelRow.Fill(new ESSession(), rs));
            }
            return l;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }

    /// <summary>
    /// Starts a session of userId and returns its id, or "" and the error.
    /// </summary>
    public string Add(int userId, int appNo, string computer, string ip)
    {
        string sesId = Guid.NewGuid().ToString("N");
        string sql = "insert into ES_Session (SesId,UserId,AppNo,Computer,Ip,LoginTime) values (?,?,?,?,?,?)";
        try
        {
            m_oDba.ExecSql(ref sql, ESUserRepo.Pars("SesId", ESDataTypes.ESDtString, sesId, "UserId", ESDataTypes.ESDtInt4, userId,
                "AppNo", ESDataTypes.ESDtInt4, appNo, "Computer", ESDataTypes.ESDtString, computer ?? "",
                "Ip", ESDataTypes.ESDtString, ip ?? "", "LoginTime", ESDataTypes.esDateTime, DateTime.Now));
            return sesId;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return "";
        }
    }

    /// <summary>
    /// Lets the open session sesId work on behalf of clientUserId; its user must be allowed to
    /// (ES_AgentSet). The signed-in user is kept as the session's agent.
    /// </summary>
    public bool OnBehalf(string sesId, int clientUserId)
    {
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select a.UserId from ES_Session s, ES_AgentSet a where s.SesId=? and s.EndTime is null and a.UserId=s.UserId and a.ClientUserId=?",
                ESUserRepo.Pars("SesId", ESDataTypes.ESDtString, sesId, "ClientUserId", ESDataTypes.ESDtInt4, clientUserId)))
            {
                if (rs.eof)
                {
                    SetErr("不能代理该用户", CESEnum_ErrType.Customed);
                    return false;
                }
            }
            string sql = "update ES_Session set AgentId=UserId,UserId=? where SesId=?";
            m_oDba.ExecSql(ref sql, ESUserRepo.Pars("UserId", ESDataTypes.ESDtInt4, clientUserId, "SesId", ESDataTypes.ESDtString, sesId));
            return true;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }
}

/// <summary>
/// Who may work on whose behalf (ES_AgentSet).
/// </summary>
public class ESAgentSetRepo : ESRepoBase
{
    /// <summary>
    /// The users userId may work for, as "id|name;f" joined by commas, f 1 for a user that can't
    /// sign in (locked or disabled), else 0.
    /// </summary>
    public bool GetClients(int userId, ref string clients)
    {
        try
        {
            clients = "";
            using (IESRecordset rs = m_oDba.ExecQuery("select u.UserId,u.UserName,u.AccState from ES_AgentSet a, ES_User u where a.UserId=? and u.UserId=a.ClientUserId order by u.UserId",
                ESUserRepo.Pars("UserId", ESDataTypes.ESDtInt4, userId)))
            {
                for (; !rs.eof; rs.MoveNext())
                    clients += (clients.Length > 0 ? "," : "") + rs.get_fieldsInt("UserId") + "|" + rs.get_fieldsText("UserName") + ";" + (rs.get_fieldsInt("AccState") == 0 ? "0" : "1");
            }
            return true;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }
}

/// <summary>Which sign-ins to list: the days (from 1900 none) and the users (ids, "" all).</summary>
public class CESType_FilterLoginLog
{
    public DateTime startDate = new DateTime(1900, 1, 1);
    public DateTime endDate = new DateTime(1900, 1, 1);
    public string userIds = "";
}

/// <summary>The sign-ins of the application: its sessions (ES_Session).</summary>
public class ESLoginLogRepo : ESRepoBase
{
    public IESRecordset GetAll(CESType_FilterLoginLog filter, ref int count)
    {
        try
        {
            DateTime none = new DateTime(1900, 1, 1);
            IESRecordset rs = m_oDba.ExecQuery("select u.UserName,u.UserLogin,s.Computer,s.Ip,s.LoginTime,s.EndTime from ES_Session s left join ES_User u on u.UserId=s.UserId"
                + " where (?=0 or s.LoginTime>=?) and (?=0 or s.LoginTime<?) and (?='' or concat(',',?,',') like concat('%,',s.UserId,',%')) order by s.LoginTime desc",
                ESUserRepo.Pars("a", ESDataTypes.ESDtInt4, filter.startDate > none ? 1 : 0, "b", ESDataTypes.esDateTime, filter.startDate.Date,
                    "c", ESDataTypes.ESDtInt4, filter.endDate > none ? 1 : 0, "d", ESDataTypes.esDateTime, filter.endDate.Date.AddDays(1),
                    "e", ESDataTypes.ESDtString, filter.userIds ?? "", "f", ESDataTypes.ESDtString, filter.userIds ?? ""));
            count = rs.rowCount;
            return rs;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }
}
