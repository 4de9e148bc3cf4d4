/*
 * Represents one queued instant message and converts it for delivery: Clone makes a field-by-field
 * copy, ToMsgInfo wraps the body and source in a cMsgInfoNew and returns its XML, and ToJson emits
 * a small anonymous object.
 */
using System;
using System.Data.SqlTypes;
using Newtonsoft.Json;

public class cImq
{
    public int ImId;
    public DateTime CreTime;
    public int UserId;
    public int TaskId;
    public int AppId;
    public string ImBody;
    public DateTime SendTime;
    public CESEnum_ImQSourceType SourceType;
    public string SourceId;
    public string UserName;
    public string UserLogin;
    public CESEnum_ImQSendState State;
    public string ErrDesc;
    public CESEnum_ImQTarget Target;
    public string FromDisp;
    public string Db;

    /// <summary>
    /// 复制当前对象
    /// </summary>
    /// <returns></returns>
    public cImq Clone(){
        // Copies all sixteen fields one by one, so a field added to the class must be added here
        // too.
        cImq oClone = new cImq();
        oClone.ImId = this.ImId;
        oClone.CreTime = this.CreTime;
        oClone.UserId = this.UserId;
        oClone.TaskId = this.TaskId;
        oClone.AppId = this.AppId;
        oClone.ImBody = this.ImBody;
        oClone.SendTime = this.SendTime;
        oClone.SourceType = this.SourceType;
        oClone.SourceId = this.SourceId;
        oClone.UserName = this.UserName;
        oClone.UserLogin = this.UserLogin;
        oClone.State = this.State;
        oClone.ErrDesc = this.ErrDesc;
        oClone.Target = this.Target;
        oClone.FromDisp = this.FromDisp;
        oClone.Db = this.Db;
        return oClone;
    }

    /// <summary>
    /// ImQ转为MsgInfo
    /// </summary>
    /// <returns></returns>
    public string ToMsgInfo()
    {
        cMsgInfoNew oMsgInfo = new cMsgInfoNew();
        oMsgInfo.MsgInfo.Body = this.ImBody;
        oMsgInfo.MsgInfo.SourceType = this.SourceType;
        // For task messages the source id comes from TaskId, so a task message with TaskId 42
        // reports "42" whatever SourceId holds.
        oMsgInfo.MsgInfo.SourceId = this.SourceType == CESEnum_ImQSourceType.CESE_IST_TASK ? this.TaskId.ToString() : this.SourceId;
        oMsgInfo.MsgInfo.FromDisp = this.FromDisp;
        return oMsgInfo.ToXml();
    }
    /// <summary>
    /// ImQ转为Json
    /// </summary>
    /// <returns></returns>
    public string ToJson()
    {
        // Only these five fields reach the JSON; ids, times, state and error text stay out.
        return JsonConvert.SerializeObject(new { SourceId = this.SourceId, Db = this.Db, UserLogin = this.UserLogin, SourceType = this.SourceType, ImBody = this.ImBody});
    }
}
