using ESCore;
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Text;
using CLDBCommon;

/// <summary>Mail in the queue (ESSystem.ES_MailQ): waiting, sent, failed, sent again, received ...</summary>
public enum CESEnum_mailState
{
    Wait = 0,
    Succ = 1,
    failed = 2,
    Resend = 3,
    Received = 4,
    Draft = 5,
    readed = 6,
    unRead = 7,
    sendSucc = Succ,
    sendFail = failed
}

public class CESType_mailFilter
{
    public DateTime startDate = new DateTime(1900, 1, 1);
    public DateTime endDate = DateTime.Today;
    public CESEnum_mailState state;
}

/// <summary>Shared by the queue repositories of the system database.</summary>
public abstract class ESQueueRepo : ESRepoBase
{
    protected const string cstIdsIn = "concat(',',?,',') like concat('%,',{0},',%')";

    /// <summary>Writes a recordset as tab-separated text: the column names, then the rows.</summary>
    protected bool SaveRs(string sql, cESParams ps, string fileName)
    {
        try
        {
            StringBuilder sb = new StringBuilder();
            using (IESRecordset rs = m_oDba.ExecQuery(sql, ps))
            {
                for (int i = 0; i < rs.fieldCount; i++) sb.Append(rs.get_fieldName(i)).Append(i + 1 < rs.fieldCount ? "\t" : "\r\n");
                for (; !rs.eof; rs.MoveNext())
                    for (int i = 0; i < rs.fieldCount; i++) sb.Append(rs.get_fieldsText(rs.get_fieldName(i))).Append(i + 1 < rs.fieldCount ? "\t" : "\r\n");
            }
            File.WriteAllText(fileName, sb.ToString(), Encoding.UTF8);
            return true;
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return false;
        }
    }

    protected IESRecordset Query(string sql, cESParams ps)
    {
        try
        {
            return m_oDba.ExecQuery(sql, ps);
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
    }
}

/// <summary>The mail queue of the applications (ESSystem.ES_MailQ).</summary>
public class ESMailQ : ESQueueRepo
{
    private const string cstCols = "select EmId,CreTime,SendTime,MailTo,Subject,ErrDesc from ESSystem.ES_MailQ ";

    /// <summary>A page of the mail in this state of appId created within the filter's dates.</summary>
    public IESRecordset GetAll(CESType_mailFilter filter, ref long recordCount, CESEnum_mailState state, int appId, int pageSize, int pageIndex, string sortName, int sortMode)
    {
        cESParams ps = ESUserRepo.Pars("State", ESDataTypes.ESDtInt4, (int)state, "AppId", ESDataTypes.ESDtInt4, appId,
            "StartDate", ESDataTypes.esDateTime, filter.startDate, "EndDate", ESDataTypes.esDateTime, filter.endDate.Date.AddDays(1));
        string where = "where State=? and AppId=? and CreTime>=? and CreTime<? order by " + (string.IsNullOrEmpty(sortName) ? "EmId" : "[" + sortName.Replace("]", "") + "]") + (sortMode == 2 ? " desc" : "");
        try
        {
            using (IESRecordset rs = m_oDba.ExecQuery("select count(*) as n from ESSystem.ES_MailQ where State=? and AppId=? and CreTime>=? and CreTime<?", ps))
                recordCount = rs.get_fieldsInt("n");
        }
        catch (Exception ex)
        {
            SetErr(ex);
            return null;
        }
        if (pageSize > 0) where += " limit " + pageSize + " offset " + pageSize * Math.Max(pageIndex - 1, 0);
        return Query(cstCols + where, ps);
    }

    public IESRecordset GetAll(CESType_mailFilter filter, ref int recordCount, CESEnum_mailState state, int appId, int pageSize, int pageIndex, string sortName, int sortMode)
    {
        long n = 0;
        IESRecordset rs = GetAll(filter, ref n, state, appId, pageSize, pageIndex, sortName, sortMode);
        recordCount = (int)n;
        return rs;
    }

    /// <summary>Every mail sent.</summary>
    public IESRecordset GetAllMail()
    {
        return Query(cstCols + "where State=? order by EmId", ESUserRepo.Pars("State", ESDataTypes.ESDtInt4, (int)CESEnum_mailState.Succ));
    }

    /// <summary>Puts the mail (ids) back into the queue.</summary>
    public bool Resend(string ids)
    {
        return _Exec("update ESSystem.ES_MailQ set State=?,ErrDesc='' where " + string.Format(cstIdsIn, "EmId"),
            ESUserRepo.Pars("State", ESDataTypes.ESDtInt4, (int)CESEnum_mailState.Wait, "Ids", ESDataTypes.ESDtString, ids));
    }

    public bool DeleteMailWait(string ids)
    {
        return _Exec("delete from ESSystem.ES_MailQ where State=? and " + string.Format(cstIdsIn, "EmId"),
            ESUserRepo.Pars("State", ESDataTypes.ESDtInt4, (int)CESEnum_mailState.Wait, "Ids", ESDataTypes.ESDtString, ids));
    }

    /// <summary>Deletes all the mail of appId in this state.</summary>
    public bool ClearSent(int appId, CESEnum_mailState state)
    {
        return _Exec("delete from ESSystem.ES_MailQ where AppId=? and State=?", ESUserRepo.Pars("AppId", ESDataTypes.ESDtInt4, appId, "State", ESDataTypes.ESDtInt4, (int)state));
    }
}

namespace ESCore
{
// The client's names for ES_ImQ's states and targets; the message server (GalteNia) reads the same columns with its own.
/// <summary>Messages to the users' clients (ESSystem.ES_ImQ, State 0 waiting, 1 sent, 2 failed).</summary>
public enum CESEnum_ImQSendState
{
    Wait = 0,
    Succ = 1,
    Fail = 2,
    ReceiveFail = 3,
    // the IM log's name: messages the clients received
    Recved = Succ
}

/// <summary>Where a message goes (ES_ImQ.Target).</summary>
public enum CESEnum_ImQTarget
{
    Client = 0,
    MsgServer = 1,
    MsgSeverBySMS = 2,
    Local = Client
}

/// <summary>What made a message (ES_ImQ.SourceType), as the IM log's filter names them.</summary>
public enum CESEnum_ImQSourceType
{
    ES_IMQ_TYPE_CUSTOM = 0, ES_IMQ_TYPE_FOMULAR = 1, ES_IMQ_TYPE_BACKDOC = 2, ES_IMQ_TYPE_UPDOC = 3, ES_IMQ_TYPE_WF_REMAIN = 4,
    ES_IMQ_TYPE_TASK_MESSAGE = 9, ES_IMQ_TYPE_REQUEST_DOC = 20, ES_IMQ_TYPE_WF_MESSAGE = 21, ES_IMQ_TYPE_INTELLIGENT_MESSAGE = 22
}
}

public class CESType_ImFilter
{
    public DateTime StartDate = new DateTime(1900, 1, 1);
    public DateTime EndDate = DateTime.Today;
    public CESEnum_ImQSendState State;
    public CESEnum_ImQTarget Target;
    /// <summary>Text the message holds ("": any) and its source (-1: any).</summary>
    public string Content = "";
    public CESEnum_ImQSourceType SourceType = (CESEnum_ImQSourceType)(-1);
}

public class ESImQ : ESQueueRepo
{
    private const string cstSql = "select ImId,CreTime,UserName,UserLogin,ImBody,SendTime,ErrDesc from ESSystem.ES_ImQ where AppId=? ";

    /// <summary>The messages of appId in state and target, sent within the dates; all when filter is Nothing.</summary>
    public IESRecordset GetAll(CESType_ImFilter filter, int appId)
    {
        if (filter == null) return Query(cstSql + "order by ImId", ESUserRepo.Pars("AppId", ESDataTypes.ESDtInt4, appId));
        return Query(cstSql + "and State=? and Target=? and CreTime>=? and CreTime<? order by ImId", _Pars(filter, appId));
    }

    /// <summary>
    /// The messages of appId to userId (0: anyone) in the filter's state and target, made within its dates
    /// (1900-01-01: open), holding its Content, of its SourceType (-1: any); recCnt their number.
    /// </summary>
    public IESRecordset GetAll(CESType_ImFilter f, ref int recCnt, int appId, int pageIndex, int pageSize, string orderBy, int sortMode, int userId)
    {
        string sql = cstSql + "and State=? and Target=? and (UserId=? or ?=0) and (CreTime>=? or ?=0) and (CreTime<? or ?=0) and ImBody like ? and (SourceType=? or ?=-1) order by ImId";
        bool from = f.StartDate.Year > 1900, to = f.EndDate.Year > 1900;
        cESParams ps = ESUserRepo.Pars("AppId", ESDataTypes.ESDtInt4, appId, "State", ESDataTypes.ESDtInt4, (int)f.State, "Target", ESDataTypes.ESDtInt4, (int)f.Target,
            "UserId", ESDataTypes.ESDtInt4, userId, "UserId2", ESDataTypes.ESDtInt4, userId, "StartDate", ESDataTypes.esDateTime, f.StartDate, "HasStart", ESDataTypes.ESDtInt4, from ? 1 : 0,
            "EndDate", ESDataTypes.esDateTime, f.EndDate.Date.AddDays(1), "HasEnd", ESDataTypes.ESDtInt4, to ? 1 : 0, "Content", ESDataTypes.ESDtString, "%" + (f.Content ?? "") + "%",
            "SourceType", ESDataTypes.ESDtInt4, (int)f.SourceType, "SourceType2", ESDataTypes.ESDtInt4, (int)f.SourceType);
        IESRecordset rs = Query(sql, ps);
        recCnt = rs == null ? 0 : rs.rowCount;
        return rs;
    }

    private static cESParams _Pars(CESType_ImFilter f, int appId)
    {
        return ESUserRepo.Pars("AppId", ESDataTypes.ESDtInt4, appId, "State", ESDataTypes.ESDtInt4, (int)f.State, "Target", ESDataTypes.ESDtInt4, (int)f.Target,
            "StartDate", ESDataTypes.esDateTime, f.StartDate, "EndDate", ESDataTypes.esDateTime, f.EndDate.Date.AddDays(1));
    }

    public bool SaveSearchImResult(CESType_ImFilter filter, string fileName, int appId)
    {
        return SaveRs(cstSql + "and State=? and Target=? and CreTime>=? and CreTime<? order by ImId", _Pars(filter, appId), fileName);
    }

    public bool SaveIm2Txt(string fileName, int appId)
    {
        return SaveRs(cstSql + "order by ImId", ESUserRepo.Pars("AppId", ESDataTypes.ESDtInt4, appId), fileName);
    }

    /// <summary>Deletes the messages of appId that are no longer waiting.</summary>
    public bool ClearIm(int appId)
    {
        return _Exec("delete from ESSystem.ES_ImQ where AppId=? and State<>0", ESUserRepo.Pars("AppId", ESDataTypes.ESDtInt4, appId));
    }
}

/// <summary>A short message sent (ESSystem.ES_SmQ).</summary>
public class CESType_SmSend
{
    public int SmId;
    public DateTime CreTime;
    public string UserName = "";
    public string MobilePhone = "";
    public string SmText = "";
    public DateTime SendTime;
    public string ErrDesc = "";
}

/// <summary>A short message received (ESSystem.ES_SmRecv); state -2 failed, -1 not understood, 0 new, 1 parsed, 2 done.</summary>
public class CESType_SmRecv
{
    public int smId;
    public DateTime RecvTime;
    public string MobilePhone = "";
    public string SmText = "";
    public int state;
}

/// <summary>Short messages: CESType_SmSend, or CESType_SmRecv for the received ones.</summary>
public class CESType_Sms : ArrayList
{
}

public class ESSmsQ : ESQueueRepo
{
    private const string cstSend = "select SmId,CreTime,UserName,MobilePhone,SmText,SendTime,ErrDesc from ESSystem.ES_SmQ where State=? and AppId=? order by SmId";
    private const string cstRecv = "select SmId,RecvTime,MobilePhone,SmText,State from ESSystem.ES_SmRecv where AppId=? order by SmId";

    /// <summary>The messages of appId in this state; the received ones for CESEnum_SmState.smRecv.</summary>
    public CESType_Sms GetAll(CESEnum_SmState state, int appId)
    {
        CESType_Sms l = new CESType_Sms();
        try
        {
            bool recv = state == CESEnum_SmState.smRecv;
            using (IESRecordset rs = recv ? m_oDba.ExecQuery(cstRecv, ESUserRepo.Pars("AppId", ESDataTypes.ESDtInt4, appId))
                : m_oDba.ExecQuery(cstSend, ESUserRepo.Pars("State", ESDataTypes.ESDtInt4, (int)state, "AppId", ESDataTypes.ESDtInt4, appId)))
            {
                for (; !rs.eof; rs.MoveNext())
                    l.Add(recv ? (object)ESModelRow.Fill(new CESType_SmRecv(), rs) : ESModelRow.Fill(new CESType_SmSend(), rs));
            }
        }
        catch (Exception ex)
        {
            SetErr(ex);
        }
        return l;
    }

    public CESType_Sms GetAll(int state, int appId)
    {
        return GetAll((CESEnum_SmState)state, appId);
    }

    public IESRecordset GetAllForExport(CESEnum_SmState state, int appId)
    {
        if (state == CESEnum_SmState.smRecv) return Query(cstRecv, ESUserRepo.Pars("AppId", ESDataTypes.ESDtInt4, appId));
        return Query(cstSend, ESUserRepo.Pars("State", ESDataTypes.ESDtInt4, (int)state, "AppId", ESDataTypes.ESDtInt4, appId));
    }

    public bool WriteSms(string fileName, CESEnum_SmState state, int appId)
    {
        if (state == CESEnum_SmState.smRecv) return SaveRs(cstRecv, ESUserRepo.Pars("AppId", ESDataTypes.ESDtInt4, appId), fileName);
        return SaveRs(cstSend, ESUserRepo.Pars("State", ESDataTypes.ESDtInt4, (int)state, "AppId", ESDataTypes.ESDtInt4, appId), fileName);
    }

    /// <summary>Deletes the messages (ids) sent or waiting, and received.</summary>
    public bool Delete(string ids)
    {
        cESParams ps = ESUserRepo.Pars("Ids", ESDataTypes.ESDtString, ids);
        return _Exec("delete from ESSystem.ES_SmQ where " + string.Format(cstIdsIn, "SmId"), ps) && _Exec("delete from ESSystem.ES_SmRecv where " + string.Format(cstIdsIn, "SmId"), ps);
    }

    /// <summary>
    /// Deletes the messages of appId in the filter's state (FrmPub_SmsFilter) whose number and text hold the
    /// filter's and whose time (made while waiting, sent, received) lies in its days; an unset field takes all.
    /// </summary>
    public bool Delete(cCESType_FilterSmQ f, int appId)
    {
        CESEnum_SmState st = (CESEnum_SmState)f.State;
        string time = st == CESEnum_SmState.smRecv ? "RecvTime" : st == CESEnum_SmState.smwait ? "CreTime" : "SendTime";
        string sql = st == CESEnum_SmState.smRecv ? "delete from ESSystem.ES_SmRecv where AppId=?" : "delete from ESSystem.ES_SmQ where AppId=? and State=" + (int)st;
        return _Exec(sql + " and MobilePhone like ? and SmText like ? and " + time + ">=? and " + time + "<?", ESUserRepo.Pars(
            "AppId", ESDataTypes.ESDtInt4, appId, "Number", ESDataTypes.ESDtString, "%" + f.ReceiverNumber + "%", "Content", ESDataTypes.ESDtString, "%" + f.Content + "%",
            "Start", ESDataTypes.esDateTime, f.StartTime == DateTime.MinValue ? new DateTime(1900, 1, 1) : f.StartTime.Date,
            "End", ESDataTypes.esDateTime, f.EndTime == DateTime.MinValue ? new DateTime(9999, 1, 1) : f.EndTime.Date.AddDays(1)));
    }
}

/// <summary>An open session of the application, for the online sessions list.</summary>
public class ESSession
{
    public string Id = "";
    public string UserName = "";
    public string Computer = "";
    public string Ip = "";
    public DateTime BeginTime;
    public CESEnum_LoginType LoginType;
}

public class ESSessions : List<ESSession>
{
}
